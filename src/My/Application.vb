Option Strict On
Option Explicit On


Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            ' Startup shows the default MainFrm instance, named through the FAT810_App root
            ' namespace.
            Me.MainForm = Global.FAT810_App.MainFrm
        End Sub
    End Class
End Namespace
