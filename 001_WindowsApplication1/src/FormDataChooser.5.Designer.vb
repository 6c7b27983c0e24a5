Partial Class FormDataChooser
    Inherits System.Windows.Forms.Form

    Friend WithEvents SaveToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QuickReplaceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bgwRename As System.ComponentModel.BackgroundWorker
    Friend WithEvents OtherToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TreeSourceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ArtistToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlbumToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GenreToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents YearToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TracknrToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManageColumnsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LibraryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlaylistToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExternalToolsToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExternalToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NoItemsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileSearchToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ColorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bgwFillDgvAll As System.ComponentModel.BackgroundWorker
  Friend WithEvents TestToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents OpenWithToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripMenuItem30 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents ToolStripMenuItem29 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents ToolStripMenuItem31 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents ReportDesignToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents SearchSameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents HideToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripMenuItem32 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents ImageViewerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripMenuItem34 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents CustomerFeedbackToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents TechnicalSupportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripMenuItem35 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents AboutSEMediaBaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents NewsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents DefaultM3UPlayerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
