' Wraps a Crystal Reports layout as a typed report class. The engine finds the .rpt layout through
' the two resource-name properties. The five Section properties give code access to the report's
' sections by position. The setters of all three overridden properties discard any value assigned
' to them, so this class always points at the same layout.
Option Strict Off
Option Explicit On

Imports System.ComponentModel

Public Class crp0014_GeckoDistributions
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' The name must match the .rpt file. Assignments are ignored, so code outside this class
    ''' cannot redirect it to another layout.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "crp0014_GeckoDistributions.rpt"
        End Get
        Set(ByVal value As String)
            'do nothing
        End Set
    End Property

    Public Overrides Property NewGenerator() As Boolean
        Get
            Return true
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Holds the same file name with the BririLio prefix. As with ResourceName, any value assigned
    ''' to it is dropped.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "BririLio.crp0014_GeckoDistributions.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ''' <summary>
    ''' Section1 through Section5 index ReportDefinition.Sections at positions 0 to 4. The
    ''' attributes keep these properties out of the designer's property grid and out of designer
    ''' serialization.
    ''' </summary>
    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

End Class
