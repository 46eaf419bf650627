' Stand-in for the Silverlight 4 runtime, which no registry serves. It has only the members that
' src/ calls, and Application.Run, which does the plug-in's part for stubs/Host on the console.
' There is no renderer: a page is shown as the text of its links and TextBlocks.

Namespace System.Windows
    Public Class DependencyObject
        Public Property Name As String
        Friend ReadOnly Children As New List(Of DependencyObject)
    End Class

    Public Class UIElement
        Inherits DependencyObject
    End Class

    Public Class FrameworkElement
        Inherits UIElement
        Friend ReadOnly Names As New Dictionary(Of String, Object)
        Public Property Tag As Object
        Public Event Loaded(ByVal sender As Object, ByVal e As RoutedEventArgs)

        Friend Sub RaiseLoaded()
            RaiseEvent Loaded(Me, New RoutedEventArgs)
        End Sub

        Public Function FindName(ByVal name As String) As Object
            Return Names.GetValueOrDefault(name)
        End Function
    End Class

    Public Class RoutedEventArgs
        Inherits EventArgs
    End Class

    Public Class StartupEventArgs
        Inherits EventArgs
    End Class

    Public Class ApplicationUnhandledExceptionEventArgs
        Inherits EventArgs
        Public Property Handled As Boolean
        Public ReadOnly Property ExceptionObject As Exception

        Public Sub New(ByVal ex As Exception)
            ExceptionObject = ex
        End Sub
    End Class

    Public Class Deployment
        Public Shared ReadOnly Property Current As New Deployment
        Public ReadOnly Property Dispatcher As New Threading.Dispatcher
    End Class

    Public Class Application
        Friend Shared Current As Application
        Public Property RootVisual As UIElement
        Public Event Startup(ByVal sender As Object, ByVal e As StartupEventArgs)
        Public Event [Exit](ByVal sender As Object, ByVal e As EventArgs)
        Public Event UnhandledException(ByVal sender As Object, ByVal e As ApplicationUnhandledExceptionEventArgs)

        Public Sub New()
            Current = Me
        End Sub

        ' Reads an embedded view of the assembly by its file name.
        Friend Shared Function ReadXaml(ByVal assembly As Reflection.Assembly, ByVal path As String) As XElement
            Return XElement.Load(assembly.GetManifestResourceStream(path))
        End Function

        Public Shared Sub LoadComponent(ByVal component As Object, ByVal resourceLocator As Uri)
            Dim parts = resourceLocator.OriginalString.TrimStart("/"c).Split(";component/")
            Dim root = TryCast(component, FrameworkElement)
            Build(ReadXaml(Reflection.Assembly.Load(parts(0)), parts(1)), component, If(root?.Names, New Dictionary(Of String, Object)))
        End Sub

        ' Sets each attribute that names a property, registers x:Name, and adds each child; the
        ' children of a property element such as UserControl.Resources are only built and named.
        Private Shared Sub Build(ByVal x As XElement, ByVal o As Object, ByVal names As Dictionary(Of String, Object))
            For Each a In x.Attributes()
                Dim p = o.GetType().GetProperty(a.Name.LocalName)
                ' Only attributes that match a property are applied, and others are skipped
                ' without error. An event attribute such as Click="Handler" is therefore never
                ' wired here, whereas Silverlight's XAML loader attaches the named handler.
                If p IsNot Nothing Then p.SetValue(o, CTypeDynamic(a.Value, p.PropertyType))
                If a.Name.LocalName = "Name" Then names(a.Value) = o
            Next
            For Each c In x.Elements()
                If c.Name.LocalName.Contains("."c) Then
                    For Each r In c.Elements()
                        Create(r, names)
                    Next
                Else
                    DirectCast(o, DependencyObject).Children.Add(Create(c, names))
                End If
            Next
        End Sub

        Private Shared Function Create(ByVal x As XElement, ByVal names As Dictionary(Of String, Object)) As DependencyObject
            Dim o = Activator.CreateInstance(GetType(Application).Assembly.GetTypes().First(Function(t) t.Name = x.Name.LocalName))
            Build(x, o, names)
            Return o
        End Function

        Private Shared Iterator Function Tree(ByVal o As DependencyObject) As IEnumerable(Of DependencyObject)
            Yield o
            For Each c In o.Children
                For Each d In Tree(c)
                    Yield d
                Next
            Next
        End Function

        Private Sub Show()
            For Each d As Object In Tree(RootVisual)
                If TypeOf d Is Controls.HyperlinkButton Then Console.WriteLine(d.Content)
                If TypeOf d Is Controls.TextBlock Then Console.WriteLine(d.Text)
            Next
        End Sub

        ' The plug-in's part: starts the application, shows the page, then clicks the link that
        ' each input line names, reports what a handler leaves and runs what was queued.
        Public Sub Run(ByVal input As IO.TextReader)
            RaiseEvent Startup(Me, New StartupEventArgs)
            DirectCast(RootVisual, FrameworkElement).RaiseLoaded()
            Show()
            Dim line = input.ReadLine()
            Do While line IsNot Nothing
                Dim link = Tree(RootVisual).OfType(Of Controls.HyperlinkButton)().FirstOrDefault(Function(h) CStr(h.Content) = line)
                If link Is Nothing Then
                    Console.WriteLine("No link: " & line)
                Else
                    Try
                        link.RaiseClick()
                    Catch ex As Exception
                        Dim e As New ApplicationUnhandledExceptionEventArgs(ex)
                        RaiseEvent UnhandledException(Me, e)
                        If Not e.Handled Then Throw
                    End Try
                    Dim queue = Deployment.Current.Dispatcher.Queue
                    Do While queue.Count > 0
                        queue.Dequeue()()
                    Loop
                    Show()
                End If
                line = input.ReadLine()
            Loop
            RaiseEvent [Exit](Me, EventArgs.Empty)
        End Sub
    End Class
End Namespace

Namespace System.Windows.Threading
    Public Class Dispatcher
        Friend ReadOnly Queue As New Queue(Of Action)

        Public Sub BeginInvoke(ByVal d As [Delegate], ByVal ParamArray args As Object())
            ' The queued call runs only in Run's loop after a link click. Anything queued during
            ' Startup or Loaded waits for the first click, whereas Silverlight's dispatcher runs
            ' it soon after on the UI thread.
            Queue.Enqueue(Sub() d.DynamicInvoke(args))
        End Sub
    End Class
End Namespace

Namespace System.Windows.Controls
    Public Class UserControl
        Inherits FrameworkElement
    End Class

    Public Class Page
        Inherits UserControl

        Protected Friend Overridable Sub OnNavigatedTo(ByVal e As Navigation.NavigationEventArgs)
        End Sub
    End Class

    Public Class Grid
        Inherits FrameworkElement
    End Class

    Public Class StackPanel
        Inherits FrameworkElement
    End Class

    Public Class Border
        Inherits FrameworkElement
    End Class

    Public Class TextBlock
        Inherits FrameworkElement
        Public Property Text As String
    End Class

    Public Class HyperlinkButton
        Inherits FrameworkElement
        Public Property Content As Object
        Public Event Click(ByVal sender As Object, ByVal e As RoutedEventArgs)

        Friend Sub RaiseClick()
            RaiseEvent Click(Me, New RoutedEventArgs)
        End Sub
    End Class

    Public Class Frame
        Inherits FrameworkElement

        ' Creates the page class that the view at source names in x:Class, and shows it.
        Public Sub Navigate(ByVal source As Uri)
            Dim assembly = Application.Current.GetType().Assembly
            Dim x = Application.ReadXaml(assembly, source.OriginalString.TrimStart("/"c))
            Dim page As Page = Activator.CreateInstance(assembly.GetType(x.Attributes().First(Function(a) a.Name.LocalName = "Class").Value))
            Children.Clear()
            Children.Add(page)
            page.OnNavigatedTo(New Navigation.NavigationEventArgs)
        End Sub
    End Class
End Namespace

Namespace System.Windows.Navigation
    Public Class NavigationEventArgs
        Inherits EventArgs
    End Class
End Namespace

Namespace System.Windows.Media
    Public Class TranslateTransform
        Inherits DependencyObject
    End Class
End Namespace

Namespace System.Windows.Media.Animation
    Public Class Storyboard
        Inherits DependencyObject

        Public Sub Begin()
            ' This Begin only prints the storyboard's name and animates nothing, whereas
            ' Silverlight's Begin starts the animations on their targets.
            Console.WriteLine("Storyboard " & Name & " begins")
        End Sub
    End Class

    Public Class DoubleAnimation
        Inherits DependencyObject
    End Class
End Namespace

Namespace System.Windows.Browser
    Public Class HtmlPage
        Public Shared ReadOnly Property Window As New HtmlWindow
    End Class

    ' The page's script engine can't be had here: the script is printed as it is.
    Public Class HtmlWindow
        Public Function Eval(ByVal code As String) As Object
            Console.WriteLine("script: " & code)
            Return Nothing
        End Function
    End Class
End Namespace
