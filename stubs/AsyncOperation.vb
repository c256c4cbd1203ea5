' Stand-in for AsyncUtils.AsyncOperation, outside code that no package registry serves. It is a
' small working replacement written from its callers (DirSearchWorker and Dedupe), with only the
' members they use: DoWork runs on a thread of its own, and FireAsync and the end events
' (Completed, Cancelled or Failed) are handed back through the ISynchronizeInvoke given to New.
Imports System.ComponentModel
Imports System.Threading

Namespace Global.AsyncUtils

    Public MustInherit Class AsyncOperation
        Private ReadOnly isiTarget As ISynchronizeInvoke
        Private workThread As Thread
        Private bCancelRequested As Boolean = False
        Private bCancelAcknowledged As Boolean = False

        Public Event Completed As EventHandler
        Public Event Cancelled As EventHandler
        Public Event Failed As ThreadExceptionEventHandler

        Protected Sub New(ByVal target As ISynchronizeInvoke)
            isiTarget = target
        End Sub

        Protected MustOverride Sub DoWork()

        Protected ReadOnly Property CancelRequested As Boolean
            Get
                Return bCancelRequested
            End Get
        End Property

        Protected Sub AcknowledgeCancel()
            bCancelAcknowledged = True
        End Sub

        Public Sub Start()
            workThread = New Thread(AddressOf Run)
            workThread.IsBackground = True
            workThread.Start()
        End Sub

        ''' <summary>
        ''' Asks the work to stop and blocks until its thread has ended. FireAsync never waits on
        ''' the target, so this cannot deadlock when called from the target's thread.
        ''' </summary>
        Public Sub CancelAndWait()
            bCancelRequested = True
            If workThread IsNot Nothing Then workThread.Join()
        End Sub

        Protected Sub FireAsync(ByVal dlg As [Delegate], ByVal ParamArray args() As Object)
            If dlg IsNot Nothing Then isiTarget.BeginInvoke(dlg, args)
        End Sub

        Private Sub Run()
            Try
                DoWork()
                If bCancelAcknowledged Then
                    FireAsync(CancelledEvent, Me, EventArgs.Empty)
                Else
                    FireAsync(CompletedEvent, Me, EventArgs.Empty)
                End If
            Catch ex As Exception
                FireAsync(FailedEvent, Me, New ThreadExceptionEventArgs(ex))
            End Try
        End Sub
    End Class

End Namespace
