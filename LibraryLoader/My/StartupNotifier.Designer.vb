Option Strict On
Option Explicit On


Namespace My

    Friend NotInheritable Class StartupNotifier

        Public Event StartupNextInstance As Global.Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventHandler

    End Class
End Namespace
