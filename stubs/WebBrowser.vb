' Stand-in for the browser engine behind System.Windows.Forms.WebBrowser and for the online map
' that the page My.Resources.Map shows: on Mono a WebBrowser never loads a document. Setting
' DocumentText reads the page's elements that carry an id; InvokeScript carries out the page's
' functions clearMap, addPolyline and panTo on a plain drawing (the route scaled to fit, a marker
' at the last panTo point); a click switches road and satellite map as the page's listener does.
Imports System.Text.RegularExpressions
Imports Newtonsoft.Json.Linq

Namespace Global.System.Windows.Forms

    ''' <summary>
    ''' Draws the page's route and marker. Until DocumentText is set, ReadyState is Uninitialized
    ''' and Document is Nothing.
    ''' </summary>
    Public Class WebBrowser
        Inherits Control

        Private m_Document As HtmlDocument
        Private m_DocumentText As String = ""

        Public Property ObjectForScripting As Object
        Public Property ScriptErrorsSuppressed As Boolean
        Public Property ScrollBarsEnabled As Boolean

        Public Sub New()
            DoubleBuffered = True
            ResizeRedraw = True
        End Sub

        Public Property DocumentText As String
            Get
                Return m_DocumentText
            End Get
            Set(ByVal value As String)
                m_DocumentText = value
                m_Document = New HtmlDocument(Me, value)
                Invalidate()
            End Set
        End Property

        Public ReadOnly Property Document As HtmlDocument
            Get
                Return m_Document
            End Get
        End Property

        Public ReadOnly Property ReadyState As WebBrowserReadyState
            Get
                If m_Document Is Nothing Then Return WebBrowserReadyState.Uninitialized
                Return WebBrowserReadyState.Complete
            End Get
        End Property

        ''' <summary>
        ''' The page's map type listener: switches road and satellite map, calls
        ''' wbMap_MapTypeIdChanged("true" for the road map), then draws the route again from
        ''' encoded_points, which that call has written.
        ''' </summary>
        Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            If m_Document Is Nothing Then Return
            m_Document.m_RoadMap = Not m_Document.m_RoadMap
            CallByName(ObjectForScripting, "wbMap_MapTypeIdChanged", CallType.Method, If(m_Document.m_RoadMap, "true", "false"))
            m_Document.m_Route.Clear()
            For Each pPair As String In m_Document.GetElementById("encoded_points").GetAttribute("value").Split("|"c)
                Dim pLatLng() As String = pPair.Split(","c)
                If pLatLng.Length = 2 Then m_Document.m_Route.Add(New PointF(Val(pLatLng(1)), Val(pLatLng(0))))
            Next
            Invalidate()
        End Sub

        ''' <summary>
        ''' Longitude runs right and latitude up, at one scale that fits the route and the marker
        ''' into the control.
        ''' </summary>
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If m_Document Is Nothing Then Return
            Dim pPage As HtmlDocument = m_Document
            e.Graphics.Clear(If(pPage.m_RoadMap, Color.FromArgb(242, 239, 233), Color.FromArgb(48, 64, 48)))
            e.Graphics.DrawString(If(pPage.m_RoadMap, "Road map", "Satellite"), Font, Brushes.Gray, 4, 4)
            Dim pAll As New List(Of PointF)(pPage.m_Route)
            If pPage.m_Marker.HasValue Then pAll.Add(pPage.m_Marker.Value)
            If pAll.Count = 0 Then Return

            Dim pLeft As Single = pAll.Min(Function(p) p.X), pRight As Single = pAll.Max(Function(p) p.X)
            Dim pBottom As Single = pAll.Min(Function(p) p.Y), pTop As Single = pAll.Max(Function(p) p.Y)
            Dim pScale As Single = Math.Min((Width - 20) / Math.Max(pRight - pLeft, 0.001F), (Height - 20) / Math.Max(pTop - pBottom, 0.001F))
            Dim pToScreen As Func(Of PointF, PointF) = Function(p) New PointF(Width / 2 + (p.X - (pLeft + pRight) / 2) * pScale, Height / 2 - (p.Y - (pBottom + pTop) / 2) * pScale)

            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            If pPage.m_Route.Count > 1 Then
                Using pPen As New Pen(Color.Red, 3)
                    e.Graphics.DrawLines(pPen, pPage.m_Route.Select(pToScreen).ToArray())
                End Using
            End If
            If pPage.m_Marker.HasValue Then
                Dim pMark As PointF = pToScreen(pPage.m_Marker.Value)
                e.Graphics.FillEllipse(Brushes.Blue, pMark.X - 5, pMark.Y - 5, 10, 10)
            End If
        End Sub
    End Class

    ''' <summary>
    ''' The loaded page: its elements that carry an id, and what its script has drawn
    ''' (points as longitude, latitude).
    ''' </summary>
    Public Class HtmlDocument
        Private m_Browser As WebBrowser
        Private m_Elements As New Dictionary(Of String, HtmlElement)
        Friend m_Route As New List(Of PointF)
        Friend m_Marker As PointF?
        Friend m_RoadMap As Boolean = True

        Friend Sub New(ByVal pBrowser As WebBrowser, ByVal pText As String)
            m_Browser = pBrowser
            For Each pTag As Match In Regex.Matches(pText, "<\w+([^>]*)>")
                Dim pElement As New HtmlElement
                For Each pAttribute As Match In Regex.Matches(pTag.Groups(1).Value, "([\w-]+)\s*=\s*""([^""]*)""")
                    pElement.SetAttribute(pAttribute.Groups(1).Value, pAttribute.Groups(2).Value)
                Next
                If pElement.GetAttribute("id") <> "" Then m_Elements(pElement.GetAttribute("id")) = pElement
            Next
        End Sub

        Public Function GetElementById(ByVal id As String) As HtmlElement
            If m_Elements.ContainsKey(id) Then Return m_Elements(id)
            Return Nothing
        End Function

        ''' <summary>
        ''' Carries out the page's clearMap(), addPolyline(json) and panTo(json).
        ''' </summary>
        Public Function InvokeScript(ByVal scriptName As String, ByVal args As Object()) As Object
            Select Case scriptName
                Case "clearMap"
                    m_Route.Clear()
                    m_Marker = Nothing
                Case "addPolyline"
                    m_Route = JObject.Parse(CStr(args(0)))("Points").Select(AddressOf LatLng).ToList()
                Case "panTo"
                    m_Marker = LatLng(JObject.Parse(CStr(args(0))))
            End Select
            m_Browser.Invalidate()
            Return Nothing
        End Function

        Private Shared Function LatLng(ByVal pPoint As JToken) As PointF
            Return New PointF(pPoint.Value(Of Single)("lng"), pPoint.Value(Of Single)("lat"))
        End Function
    End Class

    ''' <summary>
    ''' An element of the page, with its attributes.
    ''' </summary>
    Public Class HtmlElement
        Private m_Attributes As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        Public Function GetAttribute(ByVal attributeName As String) As String
            If m_Attributes.ContainsKey(attributeName) Then Return m_Attributes(attributeName)
            Return ""
        End Function

        Public Sub SetAttribute(ByVal attributeName As String, ByVal value As String)
            m_Attributes(attributeName) = value
        End Sub
    End Class

End Namespace
