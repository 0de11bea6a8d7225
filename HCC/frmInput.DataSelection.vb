' Joins the input form to the data selection handling: when the selected data element is changing,
' the form rereads its values through RefreshValues, and the delegates declare the signatures for
' its status-bar, position, norm and visibility events.
Imports System.Windows.Forms
Imports SellaVia.CalculationBasis
Imports SellaVia.Windows
Imports SellaVia.Language
Imports SellaVia
Imports SellaVia.Data
imports HCC.frmInput

Partial Public Class frmInput
    Inherits System.Windows.Forms.Form
    Implements SellaVia.Data.IDataSelectedElementHandling

    Public Delegate Sub statusbarmessageEventHandler(ByVal text As String)

    Public Delegate Sub AddPosEventHandler(ByVal PosName As String)

    Public Delegate Sub NormChangedEventHandler(ByVal sender As Object, ByVal e As EventArgs)

    Public Delegate Sub ChangedVisibleEventHandler(ByVal sender As Object, ByVal Visible As Boolean)


    Public Sub DataSelectedElementChanging(ByVal sender As Object, ByVal e As System.EventArgs) _
        Implements SellaVia.Data.IDataSelectedElementHandling.DataSelectedElementChanging

        RefreshValues()

    End Sub
End Class
