' A view and edit form that localizes its caption and toolbar tooltips, and uses a second toolbar
' to choose which of three plan graphics in the assigned ResultGraphic is visible. On load it
' applies the language, moves the ViewBox control to the front and restores the saved
' toggle-button states by replaying the click handler. If nothing was restored, it selects the Geo
' button. On close, when DoClose is True, it writes each toggle button's state back to the
' settings. ResultGraphic must be set before the form loads, because the click handler calls
' methods on it directly.
Option Strict Off
Option Explicit On 
Imports VB = Microsoft.VisualBasic
Imports System.ComponentModel
Imports System.Resources
Imports ViewGraphic
Imports SellaVia.Language
Imports SellaVia.Windows.FormStuff

Public Class frmViewEdit_HCC
    Inherits frmViewEdit

    ''' <summary>
    ''' Bound WithEvents to the shared language object so that its Changed event re-runs
    ''' SetLanguage.
    ''' </summary>
    Private WithEvents _Language As SellaVia.Language = SellaVia.Language.Obj

    Private Sub _Language_Changed(ByVal Sender As Object, ByVal e As EventArgs) Handles _Language.Changed
        SetLanguage()
    End Sub
    ''' <summary>
    ''' Sets check box and radio button texts, using each control's Name as the string key, and
    ''' recurses into every child so controls inside nested containers are covered too.
    ''' </summary>
    Private Sub SetLanguageControls(ByVal MainCon As Control)

        For Each Con As Control In MainCon.Controls
            If TypeOf Con Is CheckBox Then
                CType(Con, CheckBox).Text = _Language.GetString(Con.Name)
            ElseIf TypeOf Con Is RadioButton Then
                CType(Con, RadioButton).Text = _Language.GetString(Con.Name)
            End If
            Call SetLanguageControls(Con)
        Next
    End Sub
    Private Sub SetLanguage()

        With _Language
            ' Strings are loaded under this form's Name and released with Clear once every lookup
            ' is done.
            .Load(Name)
            Text = .GetString("Caption")

            ToolBar1.Buttons(0).ToolTipText = .GetString("TBar1_TTT_1")
            ToolBar1.Buttons(1).ToolTipText = .GetString("TBar1_TTT_2")
            ToolBar1.Buttons(2).ToolTipText = .GetString("TBar1_TTT_3")
            ToolBar1.Buttons(3).ToolTipText = .GetString("TBar1_TTT_4")

            ' Button index 4 gets no tooltip, so the keys continue at TTT_5.
            ToolBar1.Buttons(5).ToolTipText = .GetString("TBar1_TTT_5")
            ToolBar1.Buttons(6).ToolTipText = .GetString("TBar1_TTT_6")
            ToolBar1.Buttons(7).ToolTipText = .GetString("TBar1_TTT_7")
            ToolBar1.Buttons(8).ToolTipText = .GetString("TBar1_TTT_8")


            ToolBar_ViewElements.Buttons(0).ToolTipText = .GetString("TBar2_TTT_1")
            ToolBar_ViewElements.Buttons(1).ToolTipText = .GetString("TBar2_TTT_2")
            ToolBar_ViewElements.Buttons(2).ToolTipText = .GetString("TBar2_TTT_3")

            .Clear()
        End With

    End Sub
    Private _ResultGraphic As ResultGraphic

#Region " Eigenschaften"
    Public Property ResultGraphic() As ResultGraphic
        Get
            Return _ResultGraphic
        End Get
        Set(ByVal Value As ResultGraphic)
            _ResultGraphic = Value
        End Set
    End Property
#End Region


    Private Sub ToolBar_ViewElements_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar_ViewElements.ButtonClick

        ' Unpushes every other button, so the toolbar acts like a radio group in which only the
        ' clicked button stays pushed.
        For Index = 0 To ToolBar_ViewElements.Buttons.Count - 1
            If Not ToolBar_ViewElements.Buttons.Item(Index) Is e.Button Then ToolBar_ViewElements.Buttons.Item(Index).Pushed = False
        Next

        'hide old
        _ResultGraphic.Hide()

        ' The button's Tag picks the plan to show; a tag matching none of the cases leaves every
        ' plan hidden after Hide.
        Select Case e.Button.Tag.ToString

            Case "Geo"
                _ResultGraphic.RGraphicPLAN_GEO.Visible = True
            Case "NL"
                _ResultGraphic.RGraphicPLAN_NL.Visible = True
            Case "Shoe"
                _ResultGraphic.RGraphicPLAN_Shoes.Visible = True

        End Select

        'show new
        _ResultGraphic.Reset()

    End Sub
    Private Sub frmViewEdit_HCC_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        If DoClose = True Then

            'save last situation of toggle buttons
            With ToolBar_ViewElements.Buttons
                For x = 0 To .Count - 1
                    If .Item(x).Style = ToolBarButtonStyle.ToggleButton Then
                        ' Stored under the form name and button Tag as the text "True" or "False",
                        ' which the Load handler reads back with CBool.
                        SellaVia.Setting.SetValue(Me.Name, Convert.ToString(.Item(x).Tag), .Item(x).Pushed.ToString)
                    End If
                Next
            End With

        End If

    End Sub

    Private Sub frmViewEdit_HCC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        SetLanguage()

        'viewbox auf toolbar schieben
        For Each Con As Control In Me.Controls
            If Con.Name.ToString = "ViewBox" Then
                ' Child index 0 puts ViewBox at the top of the z-order, so it is drawn above the
                ' toolbar.
                Me.Controls.SetChildIndex(Con, 0)
            End If
        Next

        'get settings
        Dim Pushed As Boolean = False
        With ToolBar_ViewElements.Buttons
            For x = 0 To .Count - 1
                If .Item(x).Style = ToolBarButtonStyle.ToggleButton Then
                    ' Buttons with no stored value default to False. If several are stored as
                    ' True, each replayed click unpushes the earlier ones, so the last such button
                    ' in toolbar order wins.
                    If CBool(SellaVia.Setting.GetValue(Me.Name, Convert.ToString(.Item(x).Tag), False)) = True Then

                        'enable button and use event
                        .Item(x).Pushed = True
                        Call ToolBar_ViewElements_ButtonClick(ToolBar_ViewElements, New ToolBarButtonClickEventArgs(.Item(x)))

                        Pushed = True
                    End If
                End If
            Next
        End With
        ' Nothing was restored, for example on first use, so the Geo view is shown as the default.
        If Pushed = False Then

            'enable button and use event
            TBB_Geo.Pushed = True
            Call ToolBar_ViewElements_ButtonClick(ToolBar_ViewElements, New ToolBarButtonClickEventArgs(TBB_Geo))
        End If

    End Sub
End Class
