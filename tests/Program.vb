<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The program as it starts, and a user who answers its message boxes.
''' </summary>
Module Program
    ''' <summary>
    ''' A fresh default instance of Form_cloA, shown so that its Load runs.
    ''' </summary>
    Function StartForm() As Form_cloA
        MK_clo_Arc1.My.MyProject.Forms.Form_cloA = Nothing
        Dim form As Form_cloA = MK_clo_Arc1.My.MyProject.Forms.Form_cloA
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>
    ''' Answers each message box that opens while work runs with the button given; returns their
    ''' titles.
    ''' </summary>
    Function Answering(ByVal button As DialogResult, ByVal work As Action) As List(Of String)
        Dim titles As New List(Of String)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                Dim box As Form = Nothing
                For Each open As Form In Application.OpenForms
                    If open.Modal Then box = open
                Next
                If box IsNot Nothing Then
                    titles.Add(box.Text)
                    box.DialogResult = button
                End If
            End Sub
        timer.Start()
        work()
        timer.Dispose()
        Return titles
    End Function

    ''' <summary>
    ''' Runs one of the form's private routines, as its button would.
    ''' </summary>
    Sub Run(ByVal form As Form_cloA, ByVal name As String)
        GetType(Form_cloA).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form, Nothing)
    End Sub

    Function Chek_1(ByVal form As Form_cloA) As Integer
        Return CInt(GetType(Form_cloA).GetField("Chek_1", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form))
    End Function
End Module
