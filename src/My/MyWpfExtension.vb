' This module supplies the My namespace members for this WPF application and is compiled only when
' _MyType is not "Empty". Application casts the running WPF application, while Computer, User,
' Windows and Log each return the object that their ThreadSafeObjectProvider hands out. MyWindows
' keeps at most one cached instance per window type. Reading a property builds that window on
' first access and returns the same one after that. Setting the property to Nothing drops the
' cache, so the next read builds a new window. A thread-static table of types under construction
' stops a window's constructor from reading its own property and recursing.
#If _MyType <> "Empty" Then

Namespace My
    ''' <summary>
    ''' Module used to define the properties that are available in the My Namespace for Windows Presentation Foundation (WPF) 
	''' development.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()> _
    Module MyWpfExtension
        ''' <summary>
        ''' Each provider backs one of the Computer, User, Windows and Log properties and returns
        ''' its object through GetInstance.
        ''' </summary>
        Private s_Computer As New ThreadSafeObjectProvider(Of Global.Microsoft.VisualBasic.Devices.Computer)
        Private s_User As New ThreadSafeObjectProvider(Of Global.Microsoft.VisualBasic.ApplicationServices.User)
        Private s_Windows As New ThreadSafeObjectProvider(Of MyWindows)
        Private s_Log As New ThreadSafeObjectProvider(Of Global.Microsoft.VisualBasic.Logging.Log)

        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
        Friend ReadOnly Property Application() As Application
            Get
                ' Application.Current is Nothing until a WPF application exists, and CType then
                ' passes Nothing through.
                Return CType(Global.System.Windows.Application.Current, Application)
            End Get
        End Property
        ''' <summary>
        ''' Returns information about the host computer.
        ''' </summary>
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
        Friend ReadOnly Property Computer() As Global.Microsoft.VisualBasic.Devices.Computer
            Get
                ' Delegates to the provider, so repeated reads do not construct a new Computer
                ' each time through this property.
                Return s_Computer.GetInstance()
            End Get
        End Property
        ''' <summary>
        ''' Returns information for the current Web user.
        ''' </summary>
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
        Friend ReadOnly Property User() As Global.Microsoft.VisualBasic.ApplicationServices.User
            Get
                Return s_User.GetInstance()
            End Get
        End Property
        ''' <summary>
        ''' Returns Windows forms used in the project.
        ''' </summary>
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
        Friend ReadOnly Property Windows() As MyWindows
            <Global.System.Diagnostics.DebuggerHidden()> _
            Get
                ' The MyWindows object holds the cached window fields, so every window lookup goes
                ' through the instance returned here.
                Return s_Windows.GetInstance()
            End Get
        End Property
        ''' <summary>
        ''' Returns the application log object.
        ''' </summary>
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
        Friend ReadOnly Property Log() As Global.Microsoft.VisualBasic.Logging.Log
            Get
                Return s_Log.GetInstance()
            End Get
        End Property
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> _
        Friend NotInheritable Class MyWindows
            ''' <summary>
            ''' Window types whose constructor is currently running on this thread. ThreadStatic
            ''' gives each thread its own table, which starts as Nothing and is created on first
            ''' use.
            ''' </summary>
            <Global.System.ThreadStatic()> Private Shared s_WindowBeingCreated As Global.System.Collections.Hashtable
            ''' <summary>
            ''' Cached window instances, one field per type. Nothing means the next property read
            ''' constructs a fresh window.
            ''' </summary>
            <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> Public m_Einstellungen As Einstellungen
            <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> Public m_MainWindow As MainWindow
            <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> Public m_Window1 As Window1
            <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> Public m_Window2 As Window2
            <Global.System.Diagnostics.DebuggerHidden()> _
            Private Shared Function [Create__Instance__](Of T As {New, Global.System.Windows.Window})(ByVal instance As T) As T
                If instance Is Nothing Then
                    If s_WindowBeingCreated IsNot Nothing Then
                        ' A hit means New T is already running on this thread and its code asked
                        ' for the same property again. Throwing here ends what would otherwise be
                        ' an endless chain of constructions.
                        If s_WindowBeingCreated.ContainsKey(GetType(T)) Then
                            Throw New Global.System.InvalidOperationException("The window cannot be accessed via My.Windows from the Window constructor.")
                        End If
                    Else
                        ' The first construction on a thread creates that thread's table.
                        s_WindowBeingCreated = New Global.System.Collections.Hashtable
                    End If
                    ' Marks T as under construction while New T runs, so the check above can see
                    ' it, and unmarks it afterwards, so a later read can build a new window.
                    s_WindowBeingCreated.Add(GetType(T), Nothing)
                    Try
                        ' If the constructor throws, the exception reaches the caller, the Finally
                        ' block still removes the mark, and the field stays Nothing.
                        Return New T
                    Finally
                        s_WindowBeingCreated.Remove(GetType(T))
                    End Try
                Else
                    Return instance
                End If
            End Function
            <Global.System.Diagnostics.DebuggerHidden()> _
            Private Sub [Dispose__Instance__](Of T As Global.System.Windows.Window)(ByRef instance As T)
                instance = Nothing
            End Sub
            <Global.System.Diagnostics.DebuggerHidden()> _
            <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> _
            Public Sub New()
                MyBase.New()
            End Sub
            <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> _
            Public Overrides Function Equals(ByVal o As Object) As Boolean
                Return MyBase.Equals(o)
            End Function
            <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> _
            Public Overrides Function GetHashCode() As Integer
                Return MyBase.GetHashCode
            End Function
            <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> _
            Friend Overloads Function [GetType]() As Global.System.Type
                Return GetType(MyWindows)
            End Function
            <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> _
            Public Overrides Function ToString() As String
                Return MyBase.ToString
            End Function

            ''' <summary>
            ''' The getter constructs and caches the window on first read. The setter accepts only
            ''' Nothing or the current instance. Nothing clears the cache so the next read creates a
            ''' new Einstellungen.
            ''' </summary>
            Public Property Einstellungen() As Einstellungen
                <Global.System.Diagnostics.DebuggerHidden()> _
                Get
                    Me.m_Einstellungen = Create__Instance__(Of Einstellungen)(Me.m_Einstellungen)
                    Return Me.m_Einstellungen
                End Get
                <Global.System.Diagnostics.DebuggerHidden()> _
                Set(ByVal value As Einstellungen)
                    ' Assigning the cached instance back does nothing, and so does setting Nothing
                    ' when nothing is cached.
                    If value Is Me.m_Einstellungen Then Return
                    If value IsNot Nothing Then
                        ' Any non-Nothing value is refused, so a cached instance only ever comes
                        ' from Create__Instance__.
                        Throw New Global.System.ArgumentException("Property can only be set to Nothing")
                    End If
                    Me.Dispose__Instance__(Of Einstellungen)(Me.m_Einstellungen)
                End Set
            End Property
            ''' <summary>
            ''' Same get and set rules as Einstellungen, applied to MainWindow.
            ''' </summary>
            Public Property MainWindow() As MainWindow
                <Global.System.Diagnostics.DebuggerHidden()> _
                Get
                    Me.m_MainWindow = Create__Instance__(Of MainWindow)(Me.m_MainWindow)
                    Return Me.m_MainWindow
                End Get
                <Global.System.Diagnostics.DebuggerHidden()> _
                Set(ByVal value As MainWindow)
                    If value Is Me.m_MainWindow Then Return
                    If value IsNot Nothing Then
                        Throw New Global.System.ArgumentException("Property can only be set to Nothing")
                    End If
                    Me.Dispose__Instance__(Of MainWindow)(Me.m_MainWindow)
                End Set
            End Property
            ''' <summary>
            ''' Same get and set rules as Einstellungen, applied to Window1.
            ''' </summary>
            Public Property Window1() As Window1
                <Global.System.Diagnostics.DebuggerHidden()> _
                Get
                    Me.m_Window1 = Create__Instance__(Of Window1)(Me.m_Window1)
                    Return Me.m_Window1
                End Get
                <Global.System.Diagnostics.DebuggerHidden()> _
                Set(ByVal value As Window1)
                    If value Is Me.m_Window1 Then Return
                    If value IsNot Nothing Then
                        Throw New Global.System.ArgumentException("Property can only be set to Nothing")
                    End If
                    Me.Dispose__Instance__(Of Window1)(Me.m_Window1)
                End Set
            End Property
            ''' <summary>
            ''' Same get and set rules as Einstellungen, applied to Window2.
            ''' </summary>
            Public Property Window2() As Window2
                <Global.System.Diagnostics.DebuggerHidden()> _
                Get
                    Me.m_Window2 = Create__Instance__(Of Window2)(Me.m_Window2)
                    Return Me.m_Window2
                End Get
                <Global.System.Diagnostics.DebuggerHidden()> _
                Set(ByVal value As Window2)
                    If value Is Me.m_Window2 Then Return
                    If value IsNot Nothing Then
                        Throw New Global.System.ArgumentException("Property can only be set to Nothing")
                    End If
                    Me.Dispose__Instance__(Of Window2)(Me.m_Window2)
                End Set
            End Property
        End Class
    End Module

End Namespace

#End If
