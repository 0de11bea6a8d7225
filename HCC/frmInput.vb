' Declares fields and events for a Windows input form that implements the data-element selection
' interface, keeping references to frmSkizze, frmResult and frmTableInput instances and exposing
' four events whose signatures come from their delegate types.
Partial Public Class frmInput
    Inherits System.Windows.Forms.Form
    Implements SellaVia.Data.IDataSelectedElementHandling

    ''' <summary>
    ''' Container for disposable components, the usual Windows Forms pattern for releasing them with
    ''' the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend TransparencyColumn1 As Global.HCCLib.TransparencyColumn

#Region "Konstanten"


#End Region

#Region "Attribute"

    Private _DataElement As Data_Element

    Private OK As Boolean


    Private _frmSkizze As frmSkizze
    Private _frmResult As frmResult
    Private wTableInput As frmTableInput
    Private _MLine_Outstand As Integer '1=left, -1=right
    'Für Grafik
    Private _CurrentPictureNumber As Integer
    Private _spv As String()
    Private _msgText As String()
    Private _txtNewCal As String
    Private _Stbtxt As String()

#End Region



#Region "Event-Handler"

    Public Event statusbarmessage As statusbarmessageEventHandler
    Public Event AddPos As AddPosEventHandler
    Public Event NormChanged As NormChangedEventHandler
    Public Event ChangedVisible As ChangedVisibleEventHandler

#End Region


End Class
