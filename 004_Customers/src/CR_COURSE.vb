' Wraps four embedded Crystal Reports files as typed ReportClass subclasses, each paired with a
' component that implements ICachedReport to produce it. Each report class fixes its resource name
' and exposes sections and parameter fields only by their position in the report's
' ReportDefinition and DataDefinition. A Cached component's CreateReport builds a fresh report
' instance and hands it the component's Site. The cache-related properties return fixed values and
' ignore assignment, so behaviour can only be changed by editing the getters or overriding the
' Overridable members.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

''' <summary>
''' Typed wrapper for the embedded "CR_SKYU_EMPLOYEE.rpt", exposing seven sections at indices 0 to 6
''' and two parameter fields at indices 0 and 1.
''' </summary>
Public Class CR_SKYU_EMPLOYEE
    Inherits ReportClass

    ''' <summary>
    ''' Only calls the ReportClass constructor; the report content is found afterwards through
    ''' ResourceName, not here.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' The setter discards whatever is assigned, so the getter keeps returning the fixed name below
    ''' and the embedded report cannot be redirected by setting this property.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "CR_SKYU_EMPLOYEE.rpt"
        End Get
        Set(value As String)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Browsable(False) hides these accessors from the property grid and the Hidden serialization
    ''' setting keeps the designer from writing them out; both apply to every Section and Parameter
    ''' property in this file.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Sections are looked up by position, not by name, so the property names do not match
            ' indices: Section1 is 0 and Section2 is 1, but the next one is Section6.
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    <System.ComponentModel.BrowsableAttribute(False), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Property Section6() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section6 is position 2, so Section6 and Section3 sit one after the other in the
            ' report even though their numbers are far apart.
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Property Section7() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section7 is position 4, followed by Section4 at 5 and Section5 at 6; adding or
            ' removing a section in the .rpt shifts these positions and changes what each property
            ' returns.
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(5)
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(6)
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Property Parameter_titel() As CrystalDecisions.Shared.IParameterField
        Get
            ' Parameter_titel reads the first parameter field by index, so its meaning depends on
            ' the order the .rpt declares its parameters.
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

    <System.ComponentModel.BrowsableAttribute(False), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_employee() As CrystalDecisions.Shared.IParameterField
        Get
            ' Parameter_employee is position 1 here and in the two reports that follow, but
            ' position 0 in CR_action.
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property
End Class

''' <summary>
''' The toolbox icon is the "report.bmp" resource looked up relative to the ExportOptions type, not
''' a bitmap from this project.
''' </summary>
<System.Drawing.ToolboxBitmapAttribute(GetType(ExportOptions), "report.bmp")> _
Public Class CachedCR_SKYU_EMPLOYEE
    Inherits System.ComponentModel.Component
    Implements ICachedReport

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Builds a new CR_SKYU_EMPLOYEE on every call; it holds no reference to an earlier instance,
    ''' so reuse can only come from the caching logic that consults this component.
    ''' </summary>
    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        Dim rpt As CR_SKYU_EMPLOYEE = New CR_SKYU_EMPLOYEE()
        ' Passing on the component's Site lets the report share the same container and services as
        ' this component; when the component is not sited, the report gets Nothing.
        rpt.Site = Me.Site
        Return rpt
    End Function

    ''' <summary>
    ''' The request argument is never read, so every request gets the same result.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey

        Dim key As String = Nothing
        ' Returns Nothing for every request, so no per-request key is ever produced here.
        Return key

    End Function

    ''' <summary>
    ''' Always True; the empty setter means assigning False has no effect on reads.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(Value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Always False, so database logon details are not marked for sharing, and assignments are
    ''' ignored.
    ''' </summary>
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(Value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' The timeout comes only from CachedReportConstants.DEFAULT_TIMEOUT; a value assigned through
    ''' the setter is dropped.
    ''' </summary>
    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(Value As TimeSpan)
        End Set
    End Property


End Class
''' <summary>
''' Same shape as CR_SKYU_EMPLOYEE, with seven sections in the same name-to-position order and the
''' same two parameters at the same indices; only the resource name differs.
''' </summary>
Public Class CR_SKYU_CUSTOMER
    Inherits ReportClass

    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' As with the other reports, the setter ignores assignments, so this always yields
    ''' "CR_SKYU_CUSTOMER.rpt".
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "CR_SKYU_CUSTOMER.rpt"
        End Get
        Set(value As String)
            ' Do nothing
        End Set
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section1 maps to position 0 and Section2 to position 1, matching the employee
            ' report.
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    <System.ComponentModel.BrowsableAttribute(False), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    <System.ComponentModel.BrowsableAttribute(False), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section6() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section6 again maps to position 2, and Section3, Section7, Section4 and Section5
            ' follow at positions 3 to 6.
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Property Section7() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

    <System.ComponentModel.BrowsableAttribute(False), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(5)
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Position 6 is the last section read, so the embedded report must contain at least
            ' seven sections for every accessor to resolve.
            Return Me.ReportDefinition.Sections(6)
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Property Parameter_titel() As CrystalDecisions.Shared.IParameterField
        Get
            ' Parameter_titel is index 0 and Parameter_employee index 1, the same order as the
            ' employee report.
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

    <System.ComponentModel.BrowsableAttribute(False), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_employee() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property
End Class

''' <summary>
''' Factory component for CR_SKYU_CUSTOMER with the same fixed cache settings as the other Cached
''' classes.
''' </summary>
<System.Drawing.ToolboxBitmapAttribute(GetType(ExportOptions), "report.bmp")> _
Public Class CachedCR_SKYU_CUSTOMER
    Inherits System.ComponentModel.Component
    Implements ICachedReport

    Public Sub New()
        MyBase.New()
    End Sub

    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        ' Each call returns a new CR_SKYU_CUSTOMER that carries this component's Site.
        Dim rpt As CR_SKYU_CUSTOMER = New CR_SKYU_CUSTOMER()
        rpt.Site = Me.Site
        Return rpt
    End Function

    Public Overridable Function GetCustomizedCacheKey(request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey

        ' Nothing is returned regardless of the request.
        Dim key As String = Nothing
        Return key

    End Function

    ''' <summary>
    ''' Fixed at True; the setter is a no-op.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(Value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Fixed at False; the setter is a no-op.
    ''' </summary>
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(Value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Uses the shared default timeout, and anything assigned is ignored.
    ''' </summary>
    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(Value As TimeSpan)
        End Set
    End Property


End Class
''' <summary>
''' Wrapper for "CR_SKYU.rpt". Unlike the two reports above, its five sections are numbered in
''' order, Section1 to Section5 at positions 0 to 4, and it has a third parameter.
''' </summary>
Public Class CR_SKYU
    Inherits ReportClass

    Public Sub New()
        MyBase.New
    End Sub

    Public Overrides Property ResourceName() As String
        Get
            ' The name is fixed, and assigning ResourceName does not change it.
            Return "CR_SKYU.rpt"
        End Get
        Set(value As String)
            ' Do nothing
        End Set
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Here a section's number is always its position plus one, for example Section3 at
            ' position 2.
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    <System.ComponentModel.BrowsableAttribute(False), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section5 is position 4, the last section this report expects.
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Property Parameter_titel() As CrystalDecisions.Shared.IParameterField
        Get
            ' Parameter_titel at 0 and Parameter_employee at 1 keep the same order as the two
            ' reports above.
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Property Parameter_employee() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Property Parameter_name() As CrystalDecisions.Shared.IParameterField
        Get
            ' Parameter_name is index 2, so this report must declare at least three parameter
            ' fields, while the other reports use only two or the third for another purpose.
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property
End Class

''' <summary>
''' Factory component producing CR_SKYU instances, with the same fixed cache settings as the other
''' Cached classes.
''' </summary>
<System.Drawing.ToolboxBitmapAttribute(GetType(ExportOptions), "report.bmp")> _
Public Class CachedCR_SKYU
    Inherits System.ComponentModel.Component
    Implements ICachedReport

    Public Sub New()
        MyBase.New()
    End Sub

    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        ' A fresh CR_SKYU on every call, sited like this component.
        Dim rpt As CR_SKYU = New CR_SKYU()
        rpt.Site = Me.Site
        Return rpt
    End Function

    Public Overridable Function GetCustomizedCacheKey(request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey

        ' The request is ignored and Nothing is returned.
        Dim key As String = Nothing
        Return key

    End Function

    ''' <summary>
    ''' Always True, and writes are discarded.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(Value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Always False, and writes are discarded.
    ''' </summary>
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(Value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Always the shared default timeout.
    ''' </summary>
    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(Value As TimeSpan)
        End Set
    End Property


End Class
''' <summary>
''' Wrapper for "CR_action.rpt" with seven sections whose names follow no numeric order and three
''' parameters in a different order from the other reports.
''' </summary>
Public Class CR_action
    Inherits ReportClass

    Public Sub New()
        MyBase.New
    End Sub

    Public Overrides Property ResourceName() As String
        Get
            ' Fixed name, and the setter ignores assignments as in the other report classes.
            Return "CR_action.rpt"
        End Get
        Set(value As String)
            ' Do nothing
        End Set
    End Property

    <System.ComponentModel.BrowsableAttribute(False), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section9() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' The first section is Section9; positions 0 to 6 map to Section9, Section2,
            ' Section10, Section3, Section11, Section4 and Section5.
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Property Section10() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section10 is position 2 and Section11 is position 4, so they interleave with the
            ' lower-numbered sections.
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    <System.ComponentModel.BrowsableAttribute(False), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Property Section11() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(5)
        End Get
    End Property

    <System.ComponentModel.BrowsableAttribute(False), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section5 at position 6 is the last, so seven sections must exist in the embedded
            ' report.
            Return Me.ReportDefinition.Sections(6)
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Property Parameter_employee() As CrystalDecisions.Shared.IParameterField
        Get
            ' Order differs from the other reports: employee is index 0 here, while in the other
            ' three reports index 0 is titel, so code that sets parameters by index cannot treat
            ' all four reports alike.
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Property Parameter_titel() As CrystalDecisions.Shared.IParameterField
        Get
            ' Parameter_titel is index 1 here, swapped with Parameter_employee compared to the
            ' other reports.
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property

    <System.ComponentModel.BrowsableAttribute(False), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_groupname() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 2 is Parameter_groupname here, whereas CR_SKYU uses the same index for
            ' Parameter_name.
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property
End Class

''' <summary>
''' Factory component producing CR_action instances, with the same fixed cache settings as the other
''' Cached classes.
''' </summary>
<System.Drawing.ToolboxBitmapAttribute(GetType(ExportOptions), "report.bmp")> _
Public Class CachedCR_action
    Inherits System.ComponentModel.Component
    Implements ICachedReport

    Public Sub New()
        MyBase.New()
    End Sub

    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        ' Builds a new CR_action each time and copies this component's Site onto it.
        Dim rpt As CR_action = New CR_action()
        rpt.Site = Me.Site
        Return rpt
    End Function

    ''' <summary>
    ''' Like every Cached class here, it never reads the request.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey

        Dim key As String = Nothing
        ' The result is Nothing for every request.
        Return key

    End Function

    ''' <summary>
    ''' Always True, whatever was assigned.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(Value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Always False, whatever was assigned.
    ''' </summary>
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(Value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Returns CachedReportConstants.DEFAULT_TIMEOUT, and the empty setter leaves it unchanged.
    ''' </summary>
    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(Value As TimeSpan)
        End Set
    End Property

End Class
