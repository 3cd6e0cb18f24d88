Imports System.Reflection
Public Class AssemblyInfo
    Private myType As Type = GetType(frm_ExOLDataFiles)
    Public ReadOnly Property AsmName() As String
        Get
            Return myType.Assembly.GetName().Name
        End Get
    End Property
    Public ReadOnly Property AsmFQName() As String
        Get
            Return myType.Assembly.GetName().FullName
        End Get
    End Property
    Public ReadOnly Property CodeBase() As String
        Get
            Return myType.Assembly.CodeBase
        End Get
    End Property
    Public ReadOnly Property Copyright() As String
        Get
            Dim at As Type = GetType(AssemblyCopyrightAttribute)
            Dim r() As Object = myType.Assembly.GetCustomAttributes(at, False)
            Dim attr As AssemblyCopyrightAttribute = _
                DirectCast(r(0), AssemblyCopyrightAttribute)
            Return attr.Copyright
        End Get
    End Property
    Public ReadOnly Property Company() As String
        Get
            Dim at As Type = GetType(AssemblyCompanyAttribute)
            Dim r() As Object = myType.Assembly.GetCustomAttributes(at, False)
            Dim attr As AssemblyCompanyAttribute = _
                DirectCast(r(0), AssemblyCompanyAttribute)
            Return attr.Company
        End Get
    End Property
    Public ReadOnly Property Description() As String
        Get
            Dim at As Type = GetType(AssemblyDescriptionAttribute)
            Dim r() As Object = myType.Assembly.GetCustomAttributes(at, False)
            Dim attr As AssemblyDescriptionAttribute = _
                DirectCast(r(0), AssemblyDescriptionAttribute)
            Return attr.Description
        End Get
    End Property
    Public ReadOnly Property Product() As String
        Get
            Dim at As Type = GetType(AssemblyProductAttribute)
            Dim r() As Object = myType.Assembly.GetCustomAttributes(at, False)
            Dim attr As AssemblyProductAttribute = _
                DirectCast(r(0), AssemblyProductAttribute)
            Return attr.Product
        End Get
    End Property
    Public ReadOnly Property Title() As String
        Get
            Dim at As Type = GetType(AssemblyTitleAttribute)
            Dim r() As Object = myType.Assembly.GetCustomAttributes(at, False)
            Dim attr As AssemblyTitleAttribute = _
                DirectCast(r(0), AssemblyTitleAttribute)
            Return attr.Title
        End Get
    End Property
    Public ReadOnly Property Version() As String
        Get
            Return myType.Assembly.GetName().Version.ToString()
        End Get
    End Property
End Class
