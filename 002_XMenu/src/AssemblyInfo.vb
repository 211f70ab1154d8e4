Imports System.Reflection
''' <summary>
''' Provides derived classes with information
''' about the current executable, based on its
''' assembly information.
''' </summary>
Public Class AssemblyInfo

    ' Public Interface

    ''' <summary>
    ''' Reflection type information.
    ''' </summary>
    Private myType As Type

    ''' <summary>
    ''' Initialize a new instance of the class for
    ''' the program's assembly.
    ''' </summary>
    Public Sub New()

        myType = GetType(form_NoteIcon)

    End Sub ' New

    ''' <summary>
    ''' Gets the assemby
    ''' name.
    ''' </summary>
    Public ReadOnly Property AsmName() As String

        Get

            ' Initialize local variables.
            Dim assemblyName As AssemblyName = myType.Assembly.GetName

            Return assemblyName.Name.ToString

        End Get

    End Property ' ReadOnly Property AsmName() As String

    ''' <summary>
    ''' Gets the assembly's
    ''' full name.
    ''' </summary>
    Public ReadOnly Property AsmFQName() As String

        Get

            ' Initialize local variables.
            Dim assemblyName As AssemblyName = myType.Assembly.GetName

            Return assemblyName.FullName.ToString

        End Get

    End Property

    ''' <summary>
    ''' Gets the type of
    ''' configuration (i.e. 'Debug' or 'Release').
    ''' </summary>
    Public ReadOnly Property ConfigType() As String

        Get

            ' Initialize local variables.
            Dim acaType As Type = GetType(AssemblyConfigurationAttribute)
            Dim config As AssemblyConfigurationAttribute
            Dim configs() As Object = myType.Assembly.GetCustomAttributes(acaType, _
                False)

            config = CType(configs(0), AssemblyConfigurationAttribute)

            Return config.Configuration

        End Get

    End Property ' ReadOnly Property ConfigType() As String

    ''' <summary>
    ''' Gets the URL codebase
    ''' of the executing file.
    ''' </summary>
    Public ReadOnly Property CodeBase() As String

        Get

            Return myType.Assembly.CodeBase

        End Get

    End Property ' ReadOnly Property CodeBase() As String

    ''' <summary>
    ''' Gets the assembly's
    ''' copyright notice.
    ''' </summary>
    Public ReadOnly Property Copyright() As String

        Get

            ' Initialize local variables.
            Dim acaType As Type = GetType(AssemblyCopyrightAttribute)
            Dim cr As AssemblyCopyrightAttribute
            Dim crs() As Object = myType.Assembly.GetCustomAttributes(acaType, False)

            cr = CType(crs(0), AssemblyCopyrightAttribute)

            Return cr.Copyright

        End Get

    End Property ' ReadOnly Property Copyright() As String

    ''' <summary>
    ''' Gets the name of
    ''' the company.
    ''' </summary>
    Public ReadOnly Property Company() As String

        Get

            ' Initialize local variables.
            Dim acaType As Type = GetType(AssemblyCompanyAttribute)
            Dim comp As AssemblyCompanyAttribute
            Dim comps() As Object = myType.Assembly.GetCustomAttributes(acaType, False)

            comp = CType(comps(0), AssemblyCompanyAttribute)

            Return comp.Company

        End Get

    End Property ' ReadOnly Property Company() As String

    ''' <summary>
    ''' Gets the assembly's
    ''' description (if any).
    ''' </summary>
    Public ReadOnly Property Description() As String
        Get
            ' Initialize local variables.
            Dim acaType As Type = GetType(AssemblyDescriptionAttribute)
            Dim desc As AssemblyDescriptionAttribute
            Dim descs() As Object = myType.Assembly.GetCustomAttributes(acaType, False)

            desc = CType(descs(0), AssemblyDescriptionAttribute)

            Return desc.Description

        End Get

    End Property ' ReadOnly Property Description() As String

    ''' <summary>
    ''' Gets the assembly's
    ''' product name.
    ''' </summary>
    Public ReadOnly Property Product() As String

        Get
            ' Initialize local variables.
            Dim acaType As Type = GetType(AssemblyProductAttribute)
            Dim prod As AssemblyProductAttribute
            Dim prods() As Object = myType.Assembly.GetCustomAttributes(acaType, False)

            prod = CType(prods(0), AssemblyProductAttribute)

            Return prod.Product

        End Get

    End Property ' ReadOnly Property Product() As String

    ''' <summary>
    ''' Gets the assembly's
    ''' title.
    ''' </summary>
    Public ReadOnly Property Title() As String

        Get
            ' Initialize local variables.
            Dim acaType As Type = GetType(AssemblyTitleAttribute)
            Dim titleAttr As AssemblyTitleAttribute
            Dim titles() As Object = myType.Assembly.GetCustomAttributes(acaType, False)

            titleAttr = CType(titles(0), AssemblyTitleAttribute)

            Return titleAttr.Title

        End Get

    End Property ' ReadOnly Property Title() As String

    ''' <summary>
    ''' Gets the assembly's
    ''' full version number.
    ''' </summary>
    Public ReadOnly Property Version() As String

        Get

            ' Initialize local variables.
            Dim assemblyName As AssemblyName = myType.Assembly.GetName

            Return assemblyName.Version.ToString

        End Get

    End Property ' ReadOnly Property Version() As String

    ''' <summary>
    ''' Gets the major
    ''' portion of the assembly's version number.
    ''' </summary>
    Public ReadOnly Property VersionMajor() As String

        Get

            ' Initialize local variables.
            Dim assemblyName As AssemblyName = myType.Assembly.GetName

            Return assemblyName.Version.Major

        End Get

    End Property ' ReadOnly Property VersionMajor() As String

    ''' <summary>
    ''' Gets the minor
    ''' portion of the assembly's version number.
    ''' </summary>
    Public ReadOnly Property VersionMinor() As String

        Get

            ' Initialize local variables.
            Dim assemblyName As AssemblyName = myType.Assembly.GetName

            Return assemblyName.Version.Minor

        End Get

    End Property ' ReadOnly Property VersionMinor() As String

End Class
