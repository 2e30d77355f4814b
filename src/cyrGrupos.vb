Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System
Imports System.ComponentModel

''' <summary>
''' Typed wrapper for cyrGrupos.rpt, the group list that CachedcyrGrupos names, laid out like its
''' sibling cyrGruposIns (same sections and parameters).
''' </summary>
Public Class cyrGrupos
    Inherits ReportClass

    ''' <summary>
    ''' Hands construction straight to ReportClass; which report is loaded is set by the
    ''' resource-name properties below, not by any code here.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Fixed report file name "cyrGrupos.rpt"; the empty setter discards any assignment, so callers
    ''' cannot change it.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "cyrGrupos.rpt"
        End Get
        Set
        End Set
    End Property
    
    ''' <summary>
    ''' Always reports True, and the setter ignores assignments, like the other overridden
    ''' properties here.
    ''' </summary>
    Public Overrides Property NewGenerator() As Boolean
        Get
            Return true
        End Get
        Set
        End Set
    End Property
    
    ''' <summary>
    ''' Namespace-qualified name of the embedded report, "JalsaFen.cyrGrupos.rpt"; renaming the .rpt
    ''' file or the root namespace means changing this string to match.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "JalsaFen.cyrGrupos.rpt"
        End Get
        Set
        End Set
    End Property
    
    ''' <summary>
    ''' Sections are read by position in ReportDefinition.Sections, and the names do not follow that
    ''' order: Section6 is index 2, Section3 index 3, Section7 index 4. Adding or moving a section
    ''' in the .rpt shifts every property that follows it. Browsable(false) and Hidden keep these
    ''' properties out of the designer's property grid and its generated code.
    ''' </summary>
    <Browsable(false),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section6() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property
    
    ''' <summary>
    ''' Index 4, between Section3 and Section4, so the number in the name does not tell the
    ''' section's place.
    ''' </summary>
    <Browsable(false),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section7() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(5)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(6)
        End Get
    End Property
    
    ''' <summary>
    ''' Parameters are also read by position: NombreEmpresa 0, Tipo 1, Titulo 2, GpoSel 3. Their
    ''' order in the report must stay the same, or a caller setting one would fill another.
    ''' </summary>
    <Browsable(false),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_NombreEmpresa() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Tipo() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Titulo() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_GpoSel() As CrystalDecisions.Shared.IParameterField
        Get
            ' Last parameter; a parameter added to the report before it would change which field
            ' this returns.
            Return Me.DataDefinition.ParameterFields(3)
        End Get
    End Property
End Class
