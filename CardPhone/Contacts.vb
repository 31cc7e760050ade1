' Typed wrapper around the embedded report resource named Contacts.rpt. ResourceName tells the
' ReportClass base which resource to load, and its setter ignores assignments, so the name cannot
' change. Section1 to Section5 return the sections at positions 0 to 4 of the loaded report
' definition. They are hidden from the property grid and from designer serialization because they
' are read from the report rather than stored.
Imports System.ComponentModel
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Public Class Contacts
    Inherits ReportClass

    Public Sub New()
    End Sub

    Public Overrides Property ResourceName( ) As String
        Get
            Return "Contacts.rpt"
        End Get
        Set(Value As String)
            ' Do nothing
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section1( ) As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section2( ) As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section3( ) As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section4( ) As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section5 reads index 4, the fifth section, so the report definition must hold at
            ' least five sections for this to return one.
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section5( ) As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property
End Class
