' Declares the form's playback-tracking fields, builds the designer controls in the constructor
' and releases designer components on disposal, with strict typing options so implicit narrowing
' conversions and late binding fail at compile time.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.ComponentModel
Imports System.Management

Partial Public Class FormOpening
    Inherits System.Windows.Forms.Form

#Region "Fields"

    ''' <summary>
    ''' Each field starts as a new empty instance rather than Nothing, so code reading it before
    ''' assignment sees an empty object.
    ''' </summary>
    Private _CurrentlyPlayingSchedule As New List(Of SchedulePlayingItem)
    Private _CurrentlyPlayingScheduleItem As New SchedulePlayingItem
    Private _CurrentlyPlayingScheduleList As New List(Of ScheduleListPlayingItem)
    Private _CurrentlyPlayingScheduleListItem As New ScheduleListPlayingItem


    Private _ScheduleListObjectToPlay As New ScheduleList
    Private _ScheduleObjectToPlay As New Schedule
    Private _DreamScriptObjectToPlay As New DreamScript
    Private _CountTechniqueObjectToPlay As New CountTechnique
    Private ScheduleListItemBackGroundWorkerList As New List(Of ScheduleListItemBackGroundWorker)
    Private _CountTechniqueBackGroundWorkerObject As New CountTechniqueBackGroundWorker


#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit dispose, not during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The Finally block makes the base dispose run even if disposing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer

End Class
