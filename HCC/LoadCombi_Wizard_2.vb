' Reads and writes one wizard setup held as a list of loads and a list of TSF strings. Load
' empties both lists, then sends each child node to one of them by its upper-cased name. GetXML
' writes them back under a Wizard element with Typ 2, with all LOAD output before all TSF entries,
' so a round trip regroups them in that order.
Imports System.Xml

<Serializable()> _
Public Class LoadCombi_Wizard_2
    Inherits LoadCombi_Wizard
    Private _Loads As LoadBasis
    Private _TSF As New ArrayList

    Public ReadOnly Property Loads() As LoadBasis
        Get
            Return _Loads
        End Get
    End Property

    Public ReadOnly Property TSF() As ArrayList
        Get
            Return _TSF
        End Get
    End Property

    ''' <summary>
    ''' A new wizard's first load entry is labelled L1; Load clears both lists before reading.
    ''' </summary>
    Public Sub New()
        _Loads = New LoadBasis(1)
        _Loads(0).Commend = "L1"
    End Sub

    Public Sub clear()
        _Loads.Clear()
        _TSF.Clear()
    End Sub

    Public Overrides Sub Load(ByRef XmlNode As XmlNode)
        Try
            Clear()
            With XmlNode
                For intI = 0 To .ChildNodes.Count - 1
                    ' Matching is case-insensitive, and child nodes with any other name are
                    ' skipped.
                    Select Case .ChildNodes(intI).Name.ToUpper
                        Case "LOAD"
                            _Loads.Load(.ChildNodes(intI))
                        Case "TSF"
                            _TSF.Add(CStr(SellaVia.Data.DataElement.GetAttributes(.ChildNodes(intI), "value", "-")))
                    End Select
                Next
            End With
        Catch ex As Exception

        End Try
    End Sub

    Public Overrides Function GetXML() As String
        Dim XML As String

        XML = "<Wizard Typ='2'>"

        For intI = 0 To _Loads.Count - 1
            XML &= _Loads(intI).GetXML()
        Next
        For intI = 0 To _TSF.Count - 1
            XML &= String.Format("<TSF value='{0}'/>", SellaVia.XML.RemoveNotAllowXMLChars(_TSF(intI).ToString()))
        Next
        XML &= "</Wizard>"
        ' The XML is built with single quotes. Then every apostrophe becomes a double quote. The
        ' values are escaped, so none of them holds an apostrophe.
        Return XML.Replace("'", Convert.ToChar(34).ToString())
    End Function

End Class
