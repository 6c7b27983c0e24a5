''' <summary>
''' On load, fills RichTextBox1 with a fixed German introductory text held as one string literal, so
''' the shown help changes only by editing that literal.
''' </summary>
Public Class FormHelp

    Private Sub FormHelp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim tmpString As String
        ' The literal holds no line breaks, so the text is one paragraph and its lines depend only
        ' on the box's width and word-wrap setting; its umlauts and dash live in the literal
        ' itself, so the source file's encoding must keep them intact when edited.
        tmpString = "CADSTAR Express Do-It-Yourself Buch für Projekte aus dem Bildungsbereich. Die Informationen in diesem Dokument entsprechen zum Zeitpunkt des Drucks dem status-quo und sind Gegenstand von Veränderungen ohne vorherige Ankündigung. Dieses Dokument ist Eigentum von Zuken. Kein Dokumentenabschnitt darf kopiert werden ohne offizielle schriftliche Zustimmung. CADSTAR ist eine registrierte Handelsmarke von Zuken. Diese Broschüre ist kostenlos und nicht zum Wiederverkauf bestimmt. Hallo! Ich freue mich, dass Sie mich lesen. Mein Name ist DIY Buch. Ich komme von der CADSTARWORLD. Wenn Sie sich fragen, wo das ist, schauen Sie doch einmal bei www.cadstarworld.com, meine Leitseite. Wenn Sie ernsthaft darüber nachdenken eine Printed Circuit Board (PCB) zu entwickeln, dann haben Sie mit dieser kurzen Präsentation die richtige Entscheidung getroffen. Sie werden ausführlich erfahren, wie Sie CADSTAR nutzen können um eine PCB zu konzipieren. Die Information wird mit der Präsentation einer Hand gezeichneten Schematic Design und deren Transformation in ein professionelles Schematic beginnen.  Dem folgt eine kurze Bemerkung über den fehlerfreien Transfer zu einer PCB und schließlich zu der Darstellung von Layout und Routing führen. Verbringen Sie etwas Zeit mit mir und Sie werden innerhalb kürzester Zeit viel lernen können. Es ist nicht schwierig ein Netzwerk zu beschreiben und ein PCB zu konzipieren, besonders wenn Sie eines der höchstentwickelten auf dem aktuellen Markt erhältlichen Hilfsprogramme – CADSTAR  - nutzen. Ich werde Ihnen alles Schritt für Schritt zeigen. Wenn ich aber nicht deutlich genug bin, dann clicken Sie jedes Mal, wenn das passiert, auf das Symbol der Kamera und schauen Sie mir einfach zu!"
        ' Setting Text rather than Rtf loads it as plain unformatted text and replaces whatever
        ' the designer put in the box.
        Me.RichTextBox1.Text = tmpString

    End Sub
End Class
