' Tests change the working folder and drive modal dialogs, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: a fresh working folder (the program keeps "C:\TORVEDOR Storage" under
''' it), and OnNextForm, which drives the program's modal dialogs.
''' </summary>
Public Module TestSupport
    ''' <summary>
    ''' Makes a new empty folder the working folder and returns it.
    ''' </summary>
    Public Function UseFreshFolder() As String
        Dim sFolder As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "torvedor-tests", Guid.NewGuid.ToString("N"))
        System.IO.Directory.CreateDirectory(sFolder)
        Environment.CurrentDirectory = sFolder
        Return sFolder
    End Function

    ''' <summary>
    ''' Runs oAction on the next visible form of type T, from a timer tick inside that dialog's own
    ''' message loop. To answer a dialog that the action itself opens, call OnNextForm again inside
    ''' the action before clicking.
    ''' </summary>
    Public Sub OnNextForm(Of T As Form)(ByVal oAction As Action(Of T))
        Dim oTimer As New Timer
        oTimer.Interval = 50
        AddHandler oTimer.Tick, Sub()
                                    For Each oForm As Form In Application.OpenForms
                                        If TypeOf oForm Is T AndAlso oForm.Visible Then
                                            oTimer.Stop()
                                            oTimer.Dispose()
                                            oAction(DirectCast(oForm, T))
                                            Return
                                        End If
                                    Next
                                End Sub
        oTimer.Start()
    End Sub
End Module
