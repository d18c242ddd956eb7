Imports System.Net.Sockets


Imports Iocomp.Instrumentation.Standard.ConstantSpace

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

#Region "Declarations"
#End Region

End Class
