' Builds the radiology service page's control tree at runtime. The constructor records the page's
' virtual path. On the first construction only, it also records the page's file dependencies.
' FrameworkInitialize then builds the tree and attaches those dependencies. The tree is added in
' order: doctype and html literal, a head with an empty title, a body literal, a form with an
' empty div, and closing literals, so rendering emits them in that sequence.
Imports System.Web.UI
Imports System.Web.UI.HtmlControls

Namespace ASP

    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class radiology_radiologyservicepage_aspx
        Inherits Global.Radiology_RadiologyServicePage

        ''' <summary>
        ''' Shared by every instance, so the dependency list is built once per application domain
        ''' rather than per request.
        ''' </summary>
        Private Shared __initialized As Boolean
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/Radiology/RadiologyServicePage.aspx"
            If Not __initialized Then
                Dim dependencies(1) As String
                dependencies(0) = "~/Radiology/RadiologyServicePage.aspx"
                dependencies(1) = "~/Radiology/RadiologyServicePage.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            ' ScriptTimeout is in seconds, so 30000000 allows roughly 347 days before the request
            ' is cut off.
            Me.Server.ScriptTimeout = 30000000
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                ' With auto events off, the base page's Page_Load still runs because it is wired
                ' explicitly through Handles Me.Load.
                Return False
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlTitle
            Dim titleControl As New HtmlTitle()
            Return titleControl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlHead
            Dim headControl As New HtmlHead("head")
            Dim titleControl As HtmlTitle = Me.__BuildControl__control3()
            Dim parser As IParserAccessor = headControl
            ' Adding the title through the head's parser interface makes it a child of head,
            ' matching the markup nesting.
            parser.AddParsedSubObject(titleControl)
            Return headControl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlform1() As HtmlForm
            Dim formControl As New HtmlForm()
            ' Stores the form in the inherited form1 field so the page class can reach it by that
            ' name.
            Me.form1 = formControl
            formControl.ID = "form1"
            Dim parser As IParserAccessor = formControl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div>" & vbCrLf & "    " & vbCrLf & "    </div>" & vbCrLf & "    "))
            Return formControl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal pageControl As radiology_radiologyservicepage_aspx)
            Me.InitializeCulture()
            Dim headControl As HtmlHead
            Dim formControl As HtmlForm
            ' Children added through this interface become the page's top-level controls in the
            ' order added, which fixes the rendered order.
            Dim parser As IParserAccessor = pageControl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            headControl = Me.__BuildControl__control2()
            parser.AddParsedSubObject(headControl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
            formControl = Me.__BuildControlform1()
            parser.AddParsedSubObject(formControl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            ' The tree must exist before dependencies are attached and input validation is
            ' switched on.
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' Turns on validation of form, query string and cookie values, applied when those
            ' collections are later read.
            Me.Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            ' Returns a fixed value for this page type.
            Return -1616687229
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
