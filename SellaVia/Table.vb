Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Collections.Generic
Imports System.Text
Imports System.Windows.Forms

''' <summary>
''' Draws a grid onto a Graphics. Init must run before Draw or any text call, because the row and
''' column size lists stay empty until then.
''' </summary>
Public Class Table
	
	Private _Font As Font = New Font("Arial", 10)
	Private _Left As Single
	Private _Top As Single
	''' <summary>
	''' Defaults describe a 2 x 2 table with one fixed row and one fixed column.
	''' </summary>
	Private _Rows As Integer = 2 ' codice compose per disegnare una tabella 2 x 2
	Private _Cols As Integer = 2
	Private _FixedRows As Integer = 1
	Private _FixedCols As Integer = 1
	Private _LineWidth As Single = 1
	''' <summary>
	''' The lists hold one boxed Single per row or column, read back with CSng.
	''' </summary>
	Private _RowHeight As New ArrayList
	Private _ColWidth As New ArrayList
	Private _HeadColCombineHeight As Single = 5
	Private _Height As Single
	Private _Width As Single
	Private _ColorFixed As Color = Color.LightGray
	Private _ColorHeadColCombine As Color = Color.White
	Private _AlignText As eAlignText = eAlignText.LeftToRight
	Private _StringFormat As StringFormat = New StringFormat()
	Private _HeadColCombineList As ArrayList = New ArrayList()
	Private _HeadColCombineTaken As Boolean = False
	Private _OptimizedForFax As Boolean = False
	Private _ColorBlackWhite As Boolean = False

	Public Sub New()
	End Sub

	Public Property ColorBlackWhite As Boolean
		Get
			Return _ColorBlackWhite
		End Get
		Set(value As Boolean)
			_ColorBlackWhite = value
		End Set
	End Property

	Public Property OptimizedForFax As Boolean
		Get
			Return _OptimizedForFax
		End Get
		Set(value As Boolean)
			_OptimizedForFax = value
		End Set
	End Property
	
	''' <summary>
	''' Imposta la posizione X della tabella
	''' </summary>
	''' <value>Ascissa della tabella (estrema sinistra)</value>
	Public Property Left As Single
		Get
			Return _Left
		End Get
		Set(ByVal value As Single)
			_Left = value
		End Set
	End Property
	
	''' <summary>
	''' Imposta la posizione Y della tabella
	''' </summary>
	''' <value>Ordinata della tabella (estremo superiore)</value>
	Public Property Top As Single
		Get
			Return _Top
		End Get
		Set(ByVal value As Single)
			_Top = value
		End Set
	End Property
	
	''' <summary>
	''' Imposta il numero delle righe da disegnare
	''' </summary>
	''' <value>Numero di righe da disegnare</value>
	Public Property Rows() As Integer
		Get
			Return _Rows
		End Get
		Set(ByVal Value As Integer)
			' Setting Rows discards every row height, so Init must rebuild them before drawing.
			_RowHeight.Clear()
			_Rows = Math.Max(Value, 1)
			_RowHeight.Capacity = Value
		End Set
	End Property

	''' <summary>
	''' Imposta il numero delle colonne da disegnare
	''' </summary>
	''' <value>Numero di colonne da disegnare</value>
	Public Property Cols() As Integer
		Get
			Return _Cols
		End Get
		Set(ByVal Value As Integer)
			' Setting Cols discards every column width, so Init must rebuild them before drawing.
			_ColWidth.Clear()
			_Cols = Math.Max(Value, 1)
			_ColWidth.Capacity = Value
		End Set
	End Property

	''' <summary>
	''' Imposta il numero delle righe fisse (solo del contorno)
	''' </summary>
	''' <value>Numero di righe fisse</value>
	Public Property FixedRows() As Integer
		Get
			Return _FixedRows
		End Get
		Set(ByVal Value As Integer)
			_FixedRows = Math.Max(Value, 0)
		End Set
	End Property

	''' <summary>
	''' Imposta il numero delle colonne fisse 
	''' </summary>
	''' <value>Numero di colonne fisse</value>
	Public Property FixedCols() As Integer
		Get
			Return _FixedCols
		End Get
		Set(ByVal Value As Integer)
			_FixedCols = Math.Max(Value, 0)
		End Set
	End Property
	
	''' <summary>
	''' Imposta l'altezza da associare alle righe disegnate
	''' </summary>
	''' <value>Altezza da associare alle righe</value>
	Public Property Height As Single
		Get
			Return _Height
		End Get
		Set(ByVal value As Single)
		   ' Stored only. Existing rows are not rescaled; Init divides this value among the rows.
		   _Height = value
		End Set
	End Property
	
	''' <summary>
	''' Imposta la larghezza totale da associare alle colonne disegnate
	''' </summary>
	''' <value>Larghezza da associare alle colonne</value>
	Public Property Width() As Single
		Get
			Return _Width
		End Get
		Set(ByVal Value As Single)
			_Width = Value
		End Set
	End Property

	Public Property ColorFixed As Color
		Get
			Return _ColorFixed
		End Get
		Set(value As Color)
			_ColorFixed = value
		End Set
	End Property

	''' <summary>
	''' Imposta o restituisce il font della tabella
	''' </summary>
	''' <value>Font da utilizzare per il testo di tutta la tabella</value>
	Public Property Font As Font
		Get
			Return _Font
		End Get
		Set(ByVal value As Font)
			_Font = value
		End Set
	End Property
	
	''' <summary>
	''' Restituisce o imposta l'altezza da associare alla Riga specificata
	''' </summary>
	''' <value>Altezza in pixel da associare alla riga specificata</value>
	Default Public Property RowHeight(ByVal Index As Integer) As Single
		Get
			If Index < _RowHeight.Capacity Then
				Return CType(_RowHeight(Index), Single)
			Else
				' Indexes at or past Capacity read as 0, the Single value of Nothing.
				Return Nothing
			End If
		End Get
		Set(ByVal Value As Single)
			If Index < _RowHeight.Capacity Then
				_RowHeight(Index) = Value
				' aggiorno anche l'altezza totale disegnata
				_Height = 0
				For i As Integer = 0 To _RowHeight.Capacity - 1
					_Height += CType(_RowHeight(i), Single)
				Next
			End If
		End Set
	End Property

	''' <summary>
	''' Imposta la larghezza da associare alla Colonna specificata
	''' </summary>
	''' <value>Larghezza in pixel da associare alla colonna specificata</value>
	Public Property ColWidth(ByVal Index As Integer) As Single
		Get
			If Index < _ColWidth.Capacity Then
				Return CType(_ColWidth(Index), Single)
			Else
				Return Nothing
			End If
		End Get
		Set(ByVal Value As Single)
			If Index < _ColWidth.Capacity Then
				_ColWidth(Index) = Value
				' aggiorno la larghezza totale disegnata
				_Width = 0
				For i As Integer = 0 To _ColWidth.Capacity - 1
					_Width += CType(_ColWidth(i), Single)
				Next
			End If
		End Set
	End Property
	
	Public Enum eAlignText
		''' <summary>
		''' Il testo si visualizza correttamente da sinistra verso destra
		''' </summary>
		LeftToRight
		''' <summary>
		''' Il testo si visualizza correttamente dall'alto verso il basso
		''' </summary>
		TopToBottom
		''' <summary>
		''' Il testo si visualizza correttamente dal basso verso l'alto
		''' </summary>
		BottomToTop
	End Enum
	
	''' <summary>
	''' Restituisce o imposta l'orientamento del testo all'interno delle celle
	''' </summary>
	''' <value>Costante che determina l'orientamento</value>
	Public Property AlignText As eAlignText
		Get
			Return _AlignText
		End Get
		Set(ByVal value As eAlignText)
			_AlignText = value
		End Set
	End Property
	
	''' <summary>
	''' Restituisce o imposta l'oggetto StringFormat da utilizzare per disegnare le stringhe all'interno delle celle
	''' </summary>
	''' <value>Oggetto StringFormat da utilizzare</value>
	Public Property StrFormat As StringFormat
		Get
			Return _StringFormat
		End Get
		Set(ByVal value As StringFormat)
			_StringFormat = value
		End Set
	End Property
	
	''' <summary>
	''' Imposta o restituisce lo spessore dei bordi delle varie celle
	''' </summary>
	''' <value>Larghezza in pixel dei bordi</value>
	Public Property LineWidth As Single
		Get
			Return _LineWidth
		End Get
		Set(ByVal value As Single)
			_LineWidth = value
		End Set
	End Property
	
	''' <summary>
	''' Imposta o restituisce l'altezza da associare alle lable associate alla colonna
	''' </summary>
	''' <value>Altezza in pixel della label</value>
	Public Property HeadColCombineHeight As Single
		Get
			Return _HeadColCombineHeight
		End Get
		Set(ByVal value As Single)
			_HeadColCombineHeight = value
		End Set
	End Property
	
	''' <summary>
	''' Imposta o restituisce il colore da associare alla label sopra le colonne
	''' </summary>
	''' <value>Colore della label</value>
	Public Property ColorHeadColCombine As Color
		Get
			Return _ColorHeadColCombine
		End Get
		Set(ByVal value As Color)
			_ColorHeadColCombine = value
		End Set
	End Property
	
	''' <summary>
	''' Inizializza la tabella facendo in modo che le righe e le colonne abbiano dimensioni uguali
	''' </summary>
	''' <param name="Left">Estremo sinistro della tabella (ascissa)</param>
	''' <param name="Top">Estremo superiore della tabella (ordinata)</param>
	''' <param name="Width">Larghezza totale della tabella</param>
	''' <param name="Height">Altezza totale della tabella</param>
	''' <param name="Cols">Numero di colonne</param>
	''' <param name="Rows">Numero di righe</param>
	Public Sub Init(ByVal Left As Single, ByVal Top As Single, ByVal Width As Single, ByVal Height As Single, ByVal Cols As Integer, ByVal Rows As Integer)
		
		_RowHeight.Clear()
		_ColWidth.Clear()
		' Init also drops every header label, so AddHeadColCombine calls come after it.
		_HeadColCombineList.Clear()
		_HeadColCombineTaken = False
		_Left = Left
		_Top = Top
		
		_Width = Width
		_Height = Height
		' Goes through the properties so counts below 1 become 1 before dividing.
		Me.Rows = Rows
		Me.Cols = Cols
		
		' imposta l'altezza delle righe
		_RowHeight.Add(_Height / _Rows)
		For i As Integer = 1 To _Rows - 1
			_RowHeight.Add(_RowHeight.Item(0))
		Next
		
		' imposta la larghezza delle colonne
		_ColWidth.Add(_Width / _Cols)
		For i As Integer = 1 To _Cols - 1
			_ColWidth.Add(_ColWidth.Item(0))
		Next
		
		' allinea il testo al centro
		_StringFormat.Alignment = StringAlignment.Center
		_StringFormat.LineAlignment = StringAlignment.Center
	End Sub

	Private Function ConvertColorToBlackWhite(CurrentColor As Color) As Color
		' Weights 0.3, 0.59 and 0.11 give a grey of matching brightness. Pure red gives 76,
		' because CInt rounds 76.5 to even.
		Dim intensità As Integer = CInt((CurrentColor.R * 0.3 + CurrentColor.G * 0.59 + CurrentColor.B * 0.11))
		Return Color.FromArgb(255, intensità, intensità, intensità)
	End Function
	
	''' <summary>
	''' Disegna lo scheletro della tabella, senza testo all'interno 
	''' </summary>
	''' <param name="g">Graphic object</param>
	Public Sub Draw(ByVal g As Graphics)
		
		Dim PenBorder As Pen = New Pen(Color.Black, _LineWidth)
		Dim x As Single = _Left
		Dim y As Single = _Top
		Dim ColorFixed As Color = _ColorFixed
		Dim ColorHeadColCombine As Color = _ColorHeadColCombine

		' The fax setting wins over black-and-white, and shading becomes plain white.
		If _OptimizedForFax Then
			ColorFixed = Color.White
			ColorHeadColCombine = Color.White
		Else
			If _ColorBlackWhite Then
				ColorFixed = ConvertColorToBlackWhite(_ColorFixed)
				ColorHeadColCombine = ConvertColorToBlackWhite(_ColorHeadColCombine)
			End If
		End If
		
		' disegna le eventuali header col combine list
		If _HeadColCombineList.Count > 0 Then
			' The label band takes its height out of row 0 once after Init, so the overall height
			' is kept and a repeated Draw does not shrink the row again. The reduced value stays
			' stored, and the text and selection methods place rows using it.
			If Not _HeadColCombineTaken Then _RowHeight(0) = CSng(_RowHeight(0)) - _HeadColCombineHeight
			_HeadColCombineTaken = True
			For i As Integer = 0 To _HeadColCombineList.Count - 1
				Dim thcc As TableHeaderColCombine = _HeadColCombineList(i)
				x = _Left
				' x is the sum of the widths before StartCol, and EndCol is inclusive. With widths
				' of 100, StartCol 1 and EndCol 2 give x = Left + 100 and w = 200.
				For j As Integer = 0 To thcc.StartCol - 1
					x += CSng(_ColWidth(j))
				Next
				Dim w As Single = 0
				For j As Integer = thcc.StartCol To thcc.EndCol
					w += CSng(_ColWidth(j))
				Next
				g.FillRectangle(New SolidBrush(ColorHeadColCombine), x, y, w, _HeadColCombineHeight)
				g.DrawRectangle(PenBorder, x, y, w, _HeadColCombineHeight)
				' The text box is stretched by one line width so the bottom border does not clip
				' the text.
				PageGraphics.DrawString(g, thcc.Text, New Font(_Font.Name, _Font.Size, FontStyle.Bold), Brushes.Black, New RectangleF(x, y, w, _HeadColCombineHeight + _LineWidth), _StringFormat)
			Next
			' Every label shares one band, so overlapping ranges draw over each other.
			y += _HeadColCombineHeight
		End If
		
		Dim yFixedRows As Single = y
		Dim hFixedRows As Single = 0
		Dim wFixedCols As Single = 0
		' FixedRows and FixedCols must not exceed the row and column counts, or these lookups fall
		' outside the lists.
		For i As Integer = 0 To _FixedRows - 1
			hFixedRows += CSng(_RowHeight.Item(i))
		Next
		For i As Integer = 0 To _FixedCols - 1
			wFixedCols += CSng(_ColWidth.Item(i))
		Next
		
		For nRow As Integer = 0 To _Rows - 1
			If nRow > 0 Then
				' y advances by the previous row's height, so each row starts where the last one
				' ended.
				y += CSng(_RowHeight.Item(nRow - 1))
			End If
			For nCol As Integer = 0 To _Cols - 1
				' determina la current x
				If nCol = 0 Then
					x = _Left
				Else
					x += CSng(_ColWidth.Item(nCol - 1))
				End If
				' disegna i bordi della cella
				If nCol < _FixedCols Or nRow < _FixedRows Then
					g.FillRectangle(New SolidBrush(ColorFixed), x, y, CSng(_ColWidth.Item(nCol)), CSng(_RowHeight.Item(nRow)))
					' Fixed-row borders wait for the last fixed row. By then every fixed cell
					' above is filled and cannot paint over them.
					If nRow < _FixedRows Then
						' siamo sulle righe fisse
						If nRow = _FixedRows - 1 Then
							If nCol = _FixedCols - 1 Then
								' One outline surrounds the whole fixed corner block instead of
								' each of its cells.
								g.DrawRectangle(PenBorder, _Left, yFixedRows, wFixedCols, hFixedRows)
							Else
								If nCol > _FixedCols - 1 Then
									' A column outside the fixed columns gets one rectangle
									' spanning all fixed rows.
									g.DrawRectangle(PenBorder, x, yFixedRows, CSng(_ColWidth.Item(nCol)), hFixedRows)
								End If
							End If
						End If
					Else
						If nCol = _FixedCols - 1 Then
							' In body rows the fixed columns share one outline per row.
							g.DrawRectangle(PenBorder, _Left, y, wFixedCols, CSng(_RowHeight.Item(nRow)))
						Else
							If nCol > _FixedCols - 1 Then
								g.DrawRectangle(PenBorder, x, y, CSng(_ColWidth.Item(nCol)), CSng(_RowHeight.Item(nRow)))
							End If
						End If
					End If
				Else
					g.DrawRectangle(PenBorder, x, y, CSng(_ColWidth.Item(nCol)), CSng(_RowHeight.Item(nRow)))
				End If
			Next
		Next
	End Sub
	
	''' <summary>
	''' Disegna il testo della cella della tabella
	''' </summary>
	''' <param name="g">Graphic object</param>
	''' <param name="Row">Indice della riga</param>
	''' <param name="Col">Indice della colonna</param>
	''' <param name="Text">Stringa contenente il testo da disegnare il formato può contenere "\n" per indicare il "ritorno carrello"</param>
	Public Sub TextMatrix(ByRef g As Graphics, ByVal Row As Integer, ByVal Col As Integer, ByVal Text As String)
		TextMatrix(g, Row, Col, Text, FontStyle.Regular)
	End Sub
	
	''' <summary>
	''' Disegna il testo della cella della tabella
	''' </summary>
	''' <param name="g">Graphic object</param>
	''' <param name="Row">Indice della riga</param>
	''' <param name="Col">Indice della colonna</param>
	''' <param name="Text">Stringa contenente il testo da disegnare il formato può contenere "\n" per indicare il "ritorno carrello"</param>
	''' <param name="FontStyle">Stile del font da utilizzare</param>
	Public Sub TextMatrix(ByRef g As Graphics, ByVal Row As Integer, ByVal Col As Integer, ByVal Text As String, ByVal FontStyle As FontStyle)
		Dim f As Font = New Font(_Font.Name, _Font.Size, FontStyle)
		Dim x As Single = _Left
		Dim y As Single = _Top
		
		'salva lo stato grafico
		Dim GraphicState As GraphicsState
		' The state is saved because the rotation and translation below must not reach the caller.
		GraphicState = g.Save()
		
		If _HeadColCombineList.Count > 0 Then
			' Rows start below the label band, matching Draw.
			y += _HeadColCombineHeight
		End If
		
		Dim nCol As Integer
		For nCol = 1 To Col
			x += CSng(_ColWidth(nCol - 1))
		Next
		
		Dim nRow As Integer
		For nRow = 1 To Row
			y += CSng(_RowHeight.Item(nRow - 1))
		Next
		
		' The two literal characters backslash and n become CR LF. Visual Basic strings have no
		' escape sequences.
		Text = Text.Replace("\n", System.Convert.ToChar(13).ToString() & System.Convert.ToChar(10).ToString())
		
		g.TranslateTransform(x, y)
		
		Select Case _AlignText
			Case eAlignText.BottomToTop
				' After a -90 degree turn the x axis points up, so moving back by the row height
				' sets the box, with sides row height by column width, over the cell.
				g.RotateTransform(-90)
				g.TranslateTransform(-CSng(_RowHeight.Item(Row)), 0)
				PageGraphics.DrawString(g, Text, f, Brushes.Black, New RectangleF(0, 0, CSng(_RowHeight.Item(Row)), CSng(_ColWidth.Item(Col))), _StringFormat)
			Case eAlignText.TopToBottom
				' After a 90 degree turn the y axis points left, so moving by the column width
				' brings the box back over the cell.
				g.RotateTransform(90)
				g.TranslateTransform(0, -CSng(_ColWidth.Item(Col)))
				PageGraphics.DrawString(g, Text, f, Brushes.Black, New RectangleF(0, 0, CSng(_RowHeight.Item(Row)), CSng(_ColWidth.Item(Col))), _StringFormat)
			Case eAlignText.LeftToRight
				PageGraphics.DrawString(g, Text, f, Brushes.Black, New RectangleF(0, 0, CSng(_ColWidth.Item(Col)), CSng(_RowHeight.Item(Row))), _StringFormat)
		End Select
		
		'ripristina lo stato grafico
		g.Restore(GraphicState)
		f.Dispose()
	End Sub

	Public Sub fTextMatrix(ByRef g As Graphics, ByVal Row As Integer, ByVal Col As Integer, ByVal Text As String, Optional ByVal FontStyle As FontStyle = FontStyle.Regular)
		Dim f As Font = New Font(_Font.Name, _Font.Size, FontStyle)
		Dim x As Single = _Left
		Dim y As Single = _Top
		' The line height is measured with the table font, not the styled one.
		Dim srVariato As SizeF = PageGraphics.MeasureString(g, Text, _Font)
		
		If _HeadColCombineList.Count > 0 Then
			y += _HeadColCombineHeight
		End If
		Dim nCol As Integer
		For nCol = 1 To Col
			x += CSng(_ColWidth(nCol - 1))
		Next
		Dim nRow As Integer
		For nRow = 1 To Row
			y += CSng(_RowHeight.Item(nRow - 1))
		Next
		Dim FString As New FString
		Select Case _StringFormat.Alignment
			Case StringAlignment.Near : FString.HorizontalAlignment = HorizontalAlignment.Left
			Case StringAlignment.Center : FString.HorizontalAlignment = HorizontalAlignment.Center
			Case StringAlignment.Far : FString.HorizontalAlignment = HorizontalAlignment.Right
		End Select
		FString.VerticalAlignment = StringAlignment.Far
		
		' Line breaks become "|" before splitting, so a literal "|" in the text also starts a new
		' line.
		Text = Text.Replace("\n", "|")
		Dim multiCell() As String = Text.Split("|"c)
		' The first line is raised by line count times line height over 1.5 from the row middle.
		' For example, row 60, 2 lines and height 15 give 30 - 20 = 10.
		y += CSng(CSng(_RowHeight(Row)) / 2 - ((multiCell.GetUpperBound(0) + 1) * srVariato.Height / 1.5))
		' nCol is reused here as the line index. This method ignores AlignText.
		For nCol = 0 To multiCell.GetUpperBound(0)
			srVariato = PageGraphics.MeasureString(g, multiCell(nCol), _Font)
			FString.Draw(multiCell(nCol), g, f, Brushes.Black, x + (CSng(_ColWidth(Col)) / 2), y + (nCol + 1) * srVariato.Height)
		Next
		f.Dispose()
	End Sub
	
	''' <summary>
	''' Seleziona (disegna un rettangolo in rosso attorno alla riga) la riga specificata (utile per effettuare delle scegle con il mouse)
	''' </summary>
	''' <param name="g">Graphic object</param>
	''' <param name="Row">Riga da selezionare</param>
	Public Sub SelectRow(ByRef g As Graphics, ByVal Row As Integer)
		
		Dim y As Single = _Top
		If _HeadColCombineList.Count > 0 Then
			y += _HeadColCombineHeight
		End If
		For nRow As Integer = 1 To Row
			y += CSng(_RowHeight.Item(nRow - 1))
		Next
		
		Dim colore As Color = Color.Red
		If _ColorBlackWhite Then
			colore = ConvertColorToBlackWhite(colore)
		End If

		Dim PenBorder As Pen = New Pen(colore, 2 * _LineWidth)
		' Inset by two line widths on every side, so with LineWidth 1 the box is 4 narrower and 4
		' shorter than the row.
		g.DrawRectangle(PenBorder, _Left + 2 * _LineWidth, y + 2 * _LineWidth, _Width - 4 * _LineWidth, CSng(_RowHeight.Item(Row)) - 4 * _LineWidth)
		
	End Sub
	
	''' <summary>
	''' Imposta il testo da associare alla colonna specificata
	''' </summary>
	''' <param name="startCol">Indice della colonna da cui inizia l'etichetta</param>
	''' <param name="endCol">Indice della colonna dove termina l'etichetta</param>
	''' <param name="text">Il testo da visualizzare nella label</param>
	Public Sub AddHeadColCombine(ByVal startCol As Integer, ByVal endCol As Integer, ByVal text As String)
		' No range check is made, and columns must exist when Draw runs.
		_HeadColCombineList.Add(New TableHeaderColCombine(startCol, endCol, text))
	End Sub
End Class
	
Public Structure TableHeaderColCombine
	''' <summary>
	''' Contiene l'indice della colonna dove l'etichetta deve iniziare
	''' </summary>
	Public Property StartCol As Integer
	''' <summary>
	''' Contiene l'indice della colonna dove l'etichetta deve terminare
	''' </summary>
	Public Property EndCol As Integer
	''' <summary>
	''' Contiene il testo da visualizzare nella label
	''' </summary>
	Public Property Text As String
	''' <summary>
	''' Costruttore di default della struttura
	''' </summary>
	''' <param name="startCol">indice della colonna in cui l'etichetta deve iniziare</param>
	''' <param name="endCol">indice della colonna dove l'etichetta deve terminare</param>
	''' <param name="text">testo da visualizzare nella label</param>
	Public Sub New(ByVal startCol As Integer, ByVal endCol As Integer, ByVal text As String)
		' These are the backing fields of the auto-implemented properties.
		_StartCol = startCol
		_EndCol = endCol
		_Text = text
	End Sub
End Structure
