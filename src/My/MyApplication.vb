Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' When a second launch is attempted and FormMain's XmlEnabled is False, the form is
        ''' closed, and PwkModifyFlag is saved first and set again afterwards so that its value
        ''' survives the Close.
        ''' </summary>
        Private Sub MyApplication_StartupNextInstance(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            MessageBox.Show("すでに起動しています。二重起動できません。")
            If Not My.Forms.FormMain.XmlEnabled Then
                Dim modifyFlag As Boolean = My.Forms.FormMain.PwkModifyFlag
                My.Forms.FormMain.Close()
                My.Forms.FormMain.PwkModifyFlag = modifyFlag
                Exit Sub
            End If
        End Sub

    End Class

End Namespace
