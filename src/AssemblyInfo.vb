Option Explicit On
Imports System.Reflection

''' <summary>The program assembly's title, version, copyright, company and description.</summary>
Public Class AssemblyInfo

    Private ReadOnly m_Assembly As Assembly = Assembly.GetExecutingAssembly()

    Private Function Attribute(Of T As System.Attribute)() As T
        Return CType(System.Attribute.GetCustomAttribute(m_Assembly, GetType(T)), T)
    End Function

    Public ReadOnly Property Title As String
        Get
            Return Attribute(Of AssemblyTitleAttribute)().Title
        End Get
    End Property

    Public ReadOnly Property Version As String
        Get
            Return m_Assembly.GetName().Version.ToString()
        End Get
    End Property

    Public ReadOnly Property Copyright As String
        Get
            Return Attribute(Of AssemblyCopyrightAttribute)().Copyright
        End Get
    End Property

    Public ReadOnly Property Company As String
        Get
            Return Attribute(Of AssemblyCompanyAttribute)().Company
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return Attribute(Of AssemblyDescriptionAttribute)().Description
        End Get
    End Property

End Class
