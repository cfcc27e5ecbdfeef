' Stand-in for MigraDoc.Rendering.Forms.DocumentPreview and its Zoom enum, from MigraDoc's GDI build
' (not served on NuGet for PDFsharp-MigraDoc 6.2.4). It pages through the real MigraDoc document
' laid out by DocumentRenderer, but draws only each page's frame and number, not its content.
Imports MigraDoc.DocumentObjectModel.IO

Namespace MigraDoc.Rendering.Forms

    ''' <summary>
    ''' Only two of the library's Zoom values exist here, with its numbers; RettPagina sizes any
    ''' value other than FullPage as BestFit.
    ''' </summary>
    Public Enum Zoom
        BestFit = -1
        FullPage = -3
    End Enum

    Public Class DocumentPreview
        Inherits UserControl

        Private mDdl As String
        Private mDocument As MigraDoc.DocumentObjectModel.Document
        Private mRenderer As DocumentRenderer
        Private mPage As Integer
        Private mZoom As Zoom = Zoom.BestFit

        Public Sub New()
            BackColor = SystemColors.ControlDark
            DoubleBuffered = True
            AutoScroll = True
        End Sub

        ''' <summary>
        ''' Reads the document from DDL and lays it out into pages; shows page 1.
        ''' </summary>
        Public Property Ddl As String
            Get
                Return mDdl
            End Get
            Set(value As String)
                mDdl = value
                mDocument = DdlReader.DocumentFromString(value)
                mRenderer = New DocumentRenderer(mDocument)
                mRenderer.PrepareDocument()
                mPage = 1
                Aggiorna()
            End Set
        End Property

        Public ReadOnly Property Document As MigraDoc.DocumentObjectModel.Document
            Get
                Return mDocument
            End Get
        End Property

        Public ReadOnly Property PageCount As Integer
            Get
                If mRenderer Is Nothing Then Return 0
                Return mRenderer.FormattedDocument.PageCount
            End Get
        End Property

        ''' <summary>
        ''' 1-based; a value outside 1..PageCount is ignored.
        ''' </summary>
        Public Property Page As Integer
            Get
                Return mPage
            End Get
            Set(value As Integer)
                If value >= 1 AndAlso value <= PageCount Then
                    mPage = value
                    Aggiorna()
                End If
            End Set
        End Property

        Public Property Zoom As Zoom
            Get
                Return mZoom
            End Get
            Set(value As Zoom)
                mZoom = value
                Aggiorna()
            End Set
        End Property

        Public Sub FirstPage()
            Page = 1
        End Sub

        Public Sub PrevPage()
            Page = mPage - 1
        End Sub

        Public Sub NextPage()
            Page = mPage + 1
        End Sub

        Public Sub LastPage()
            Page = PageCount
        End Sub

        ''' <summary>
        ''' Page rectangle in pixels: BestFit fits the page width, FullPage the whole page, with a
        ''' 10 px margin.
        ''' </summary>
        Private Function RettPagina() As Rectangle
            Dim info As PageInfo = mRenderer.FormattedDocument.GetPageInfo(mPage)
            Dim w As Double = info.Width.Point, h As Double = info.Height.Point
            If info.Orientation = PdfSharp.PageOrientation.Landscape Then
                Dim t As Double = w : w = h : h = t
            End If
            Dim scala As Double = (ClientSize.Width - 20) / w
            If mZoom = Zoom.FullPage Then scala = Math.Min(scala, (ClientSize.Height - 20) / h)
            If scala <= 0 Then scala = 0.1
            Return New Rectangle(10, 10, CInt(w * scala), CInt(h * scala))
        End Function

        Private Sub Aggiorna()
            If mRenderer IsNot Nothing AndAlso mPage > 0 Then
                Dim r As Rectangle = RettPagina()
                AutoScrollMinSize = New Size(r.Right + 10, r.Bottom + 10)
            End If
            Invalidate()
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            Aggiorna()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If mRenderer Is Nothing OrElse mPage = 0 Then Exit Sub
            Dim r As Rectangle = RettPagina()
            r.Offset(AutoScrollPosition)
            e.Graphics.FillRectangle(Brushes.White, r)
            e.Graphics.DrawRectangle(Pens.Black, r)
            Dim testo As String = mPage & " / " & PageCount
            Dim dimTesto As SizeF = e.Graphics.MeasureString(testo, Font)
            e.Graphics.DrawString(testo, Font, Brushes.Black, r.Left + (r.Width - dimTesto.Width) / 2, r.Bottom - dimTesto.Height - 10)
        End Sub

    End Class

End Namespace
