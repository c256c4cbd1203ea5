' Relays count updates to every handler registered on the module-wide CountUpdates event, which
' keeps its handlers in a shared ArrayList. CountUpdatesEvent picks the payload by the sender's
' full type name. A Dedupe passes the late-bound result of its GetStatus, and an ItemCounts passes
' itself.
Option Explicit On

Imports System.Reflection
Public Module EventHandlers

    ''' <summary>
    ''' Handles any ItemCounts Update events, should be added to all 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <remarks></remarks>
    Public Sub CountUpdatesEvent(ByVal sender As Object)
        ' Type names are compared as strings, so a sender of any other type raises nothing.
        If sender.GetType.ToString = "DeDuper.Dedupe" Then
            RaiseEvent CountUpdates(sender.GetStatus)
        End If
        If sender.GetType.ToString = "DeDuper.ItemCounts" Then
            RaiseEvent CountUpdates(CType(sender, ItemCounts))
        End If
    End Sub

    Private valchangeeventshandlers As New ArrayList

    Public Delegate Sub CountUpdate(ByVal sender As Object)

    Public Custom Event CountUpdates As CountUpdate
        AddHandler(ByVal value As CountUpdate)
            valchangeeventshandlers.Add(value)
        End AddHandler

        RemoveHandler(ByVal value As CountUpdate)
            valchangeeventshandlers.Remove(value)
        End RemoveHandler

        RaiseEvent(ByVal sender As ItemCounts)
            ' Handlers run in registration order; one added twice runs twice, and Remove drops
            ' only its first copy.
            For Each handler As CountUpdate In valchangeeventshandlers
                handler.Invoke(sender)
            Next
        End RaiseEvent
    End Event
End Module
