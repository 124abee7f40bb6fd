<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Reaches the Friend and Protected members of a program's My.MyApplication, as its start does.
''' Tests run one at a time: Mono's Windows Forms is not made on two threads at once.
''' </summary>
Module Programs

    Friend Const Hidden = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic

    Function CreateMainForm(program As String) As Global.System.Windows.Forms.Form
        Dim app = Activator.CreateInstance(Assembly.Load(program).GetType(program & ".My.MyApplication"))
        app.GetType().GetMethod("OnCreateMainForm", Hidden).Invoke(app, Nothing)
        Return CType(app.GetType().GetProperty("MainForm", Hidden).GetValue(app), Global.System.Windows.Forms.Form)
    End Function

End Module
