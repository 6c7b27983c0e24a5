''' <summary>
''' Test form where each button runs one COperationLock call against the same lock name and shows
''' the result in lblResult. Every call takes its provider number, system name and connection string
''' from the shared CDbCom values. The lock calls also pass the same empty string and 120, so the
''' buttons differ only in which call they make.
''' </summary>
Public Class FormLockTest
    ''' <summary>
    ''' One instance serves every button, so any state it keeps carries over between clicks.
    ''' </summary>
    Private insCLock As New COperationLock

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim bReturn As Boolean

        bReturn = insCLock.SetLock(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, COperationLock.eLockName.MRPLINK_ImportParts, "", 120)
        ' ToString shows the Boolean as the text True or False.
        lblResult.Text = bReturn.ToString
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Dim bReturn As Boolean

        bReturn = insCLock.IsLocked(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, COperationLock.eLockName.MRPLINK_ImportParts, "", 120)
        lblResult.Text = bReturn.ToString
    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        Dim sReturn As String

        sReturn = insCLock.GetLastUser(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, COperationLock.eLockName.MRPLINK_ImportParts, "", 120)
        lblResult.Text = sReturn

    End Sub

    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        Dim bReturn As Boolean

        bReturn = insCLock.UnLock(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, COperationLock.eLockName.MRPLINK_ImportParts, "", 120)
        lblResult.Text = bReturn.ToString

    End Sub

    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        Dim bReturn As Boolean

        ' Takes only the connection values, with no lock name.
        bReturn = insCLock.CreateLockTable(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString)
        lblResult.Text = bReturn.ToString

    End Sub
End Class
