Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.IO

Public Class AssemblyInfo
    'It is recomended that referring to the Assembly info is used at run-time does not refer to specific Assemblies at design time. 
    'The AssemblyInfo class provides a central point of reference that can be used to retrieve information about the projects Assembly.

    Private myType As Type = GetType(MainForm) 'For all Assembly information, enter the FORM name in the parentheses above so that each application uses the Assembly Information of it's own executable, otherwise all Assembly Info will relate to the CommonUI.dll.

    'Enter an Instance of the AssemblyInfo object into your MDI Parent form so you can access the Assembly Info at runtime.
    Public Sub New()

    End Sub

    'Enter an Instance of the AssemblyInfo object into your MDI Child forms so you can also access the Assembly Info.
    Public Sub New(ByVal Type As Type)
        myType = Type 'Passes in the "Frm..." name from above, this then can be used to create an instance of whatever project form you are using at the time, so that Assembly works for each exe. 
    End Sub

    'Accessible information from the Assembly class is ascertained in the following Properties.
    Public ReadOnly Property AsmName() As String
        Get
            Return myType.Assembly.GetName.Name
        End Get
    End Property

    Public ReadOnly Property AsmFQName() As String
        Get
            Return myType.Assembly.GetName.FullName
        End Get
    End Property


    Public ReadOnly Property CodeBase() As String
        Get
            Return myType.Assembly.CodeBase
            'example: file:///c:/RunTime/patterns/Ex02Strategy/bin/Ex02Strategy.exe 
        End Get
    End Property
    Public ReadOnly Property Copyright() As String
        Get
            Dim attType As Type = GetType(AssemblyCopyrightAttribute) 'instantiating attributes and getting value
            Dim atts As Object() = myType.Assembly.GetCustomAttributes(attType, False) 'Using Reflection to determine type of assembly attribute
            Dim met As AssemblyCopyrightAttribute = CType(atts(0), AssemblyCopyrightAttribute) 'Cast found in Asmbly/custom attributes and cast them into appropriate attr class.
            Return met.Copyright
        End Get
    End Property
    Public ReadOnly Property Company() As String
        Get
            Dim attType As Type = GetType(AssemblyCompanyAttribute)
            Dim atts As Object() = myType.Assembly.GetCustomAttributes(attType, False)
            Dim met As AssemblyCompanyAttribute = CType(atts(0), AssemblyCompanyAttribute)
            Return met.Company
        End Get
    End Property
    Public ReadOnly Property Description() As String
        Get
            Dim attType As Type = GetType(AssemblyDescriptionAttribute)
            Dim atts As Object() = myType.Assembly.GetCustomAttributes(attType, False)
            Dim met As AssemblyDescriptionAttribute = CType(atts(0), AssemblyDescriptionAttribute)
            Return met.Description
        End Get
    End Property
    Public ReadOnly Property Product() As String
        Get
            Dim attType As Type = GetType(AssemblyProductAttribute)
            Dim atts As Object() = myType.Assembly.GetCustomAttributes(attType, False)
            Dim met As AssemblyProductAttribute = CType(atts(0), AssemblyProductAttribute)
            Return met.Product
        End Get
    End Property
    Public ReadOnly Property Title() As String
        Get
            Dim attType As Type = GetType(AssemblyTitleAttribute)
            Dim atts As Object() = myType.Assembly.GetCustomAttributes(attType, False)
            Dim met As AssemblyTitleAttribute = CType(atts(0), AssemblyTitleAttribute)
            Return met.Title
        End Get
    End Property
    Public ReadOnly Property Version() As String
        Get
            Return myType.Assembly.GetName.Version.ToString
        End Get
    End Property

    Public ReadOnly Property BuildDate() As DateTime
        Get
            'The Assembly is set to automatically increment the Build and Revision No of the version number each build in the form of: x.x.(Days since 1 Jan 2000).(CurrentTime\2)
            'The following takes advantage of this and returns the true build date from the AssemblyVersion number.

            Dim thisAssemblysName As AssemblyName = myType.Assembly.GetName
            Dim ver As Version = thisAssemblysName.Version
            Dim dBuildDate As DateTime
            Const startBuildDate As String = "01/01/2000" 'Must set it to midnight 1st Jan 2000 for the difference in no of days to actually be the real date.
            Dim beginDate As DateTime = CDate(startBuildDate) 'Changes this to a Date variable.
            beginDate = beginDate.AddDays(ver.Build) 'Adding the Build (no. of days) since the beginDate
            dBuildDate = beginDate.AddSeconds(ver.Revision * 2) 'Adding the Revision (no. of seconds since midnight * 2)

            If TimeZone.IsDaylightSavingTime(dBuildDate, TimeZone.CurrentTimeZone.GetDaylightChanges(dBuildDate.Year)) Then dBuildDate = dBuildDate.AddHours(1) 'Adjusts for DST.

            'Finally due to a glitch that patches the build/revision no every time Windows is restarted the BuildDate that returns would be more recent than Now() and the Revision
            ' no would = 0 so, this code eradicates that possiblity but will result in the incorrect actual build date being returned.

            If (dBuildDate > Date.Now) Or (ver.Build < 730) Or (ver.Revision = 0) Then

                dBuildDate = File.GetLastWriteTime(myType.Assembly.Location) 'Returns the time in Date/Time format that the file was last saved, i.e. when it was built.
            End If
            Return dBuildDate
        End Get
    End Property

End Class
