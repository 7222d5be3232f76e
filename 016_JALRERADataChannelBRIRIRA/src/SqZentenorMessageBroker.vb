' Holds two data channel workers. AMessageArchiveCleaner is a background thread that asks the
' add-on once an hour to clean the message queue archive. SqZentenorMessageBroker spreads incoming
' messages over a fixed set of agents. The broker reserves agent 0 for high-priority messages,
' tries the first idle agent allowed to take a message, and otherwise picks an agent from the
' message id.
Imports System.Collections.Generic
Imports System.Threading
Imports JALRERA.Common
Imports JALRERA.DataChannel.Common

Public Class AMessageArchiveCleaner
    Implements ISQDataChannelBackgroundWorker
    ''' <summary>
    ''' The thread is created with the instance, so Start can run it only once per instance.
    ''' </summary>
    Private m_thread As Thread = New Thread(New ThreadStart(AddressOf WorkFunction))
    Private m_host As ISqDataChannelHost

    Public Overridable Function Init(host As ISqDataChannelHost) As Boolean Implements ISQDataChannelBackgroundWorker.Init
        m_host = host
        Return True
    End Function

    Public Overridable Sub Pause() Implements ISQDataChannelBackgroundWorker.Pause

    End Sub

    Public Overridable Sub Start() Implements ISQDataChannelBackgroundWorker.Start
        m_thread.Start()
    End Sub

    Public Overridable Sub [Stop]() Implements ISQDataChannelBackgroundWorker.Stop
        m_thread.Abort()
    End Sub

    Protected Overridable Sub WorkFunction()
        Log.Info("ZENTENORService: AMessageArchiveCleaner started.")
        ' The first pass waits one minute after start, and later passes follow hourly.
        Thread.Sleep(60000)

        Try
            While True
                Try
                    Dim addon As ZENTENOR3AddOn = TryCast(m_host.AddOn, ZENTENOR3AddOn)
                    If addon IsNot Nothing Then
                        Try
                            If ZENTENOR3AddOn.SupportsMqStatusFields Then
                                addon.CleanAMQueueArchive()
                            End If
                        Finally
                            ' The add-on is released even when cleaning throws.
                            m_host.ReleaseAddon(addon)
                        End Try
                    End If
                Catch ex As Exception When Not TypeOf ex Is ThreadInterruptedException AndAlso Not TypeOf ex Is ThreadAbortException
                    Log.Info("ZENTENORService: AMessageArchiveCleaner pass failed: " & ex.ToString())
                End Try

                Thread.Sleep(3600000)
            End While
        Catch ex As ThreadInterruptedException
        Catch ex As ThreadAbortException
        Catch ex As Exception
        End Try
    End Sub
End Class

Public Class SqZentenorMessageBroker
    Inherits SqMessageBroker

    Protected m_agents As List(Of SqMessageAgent) = New List(Of SqMessageAgent)
    Private m_nAgentCount As Integer = 2

    Public Overrides Function Init(host As ISqDataChannelHost) As Boolean
        ' There are always at least two agents: agent 0 for high priority plus one or more for
        ' normal messages. A host AgentCount of 3 gives 4 agents.
        m_nAgentCount = Math.Max(host.AgentCount + 1, 2)

        For n As Integer = 1 To m_nAgentCount
            m_agents.Add(New SqMessageAgent(host, Me, False))
        Next

        host.RegisterMessageBroker(Me)
        Return True
    End Function

    ''' <summary>
    ''' Pause stops the agents exactly as Stop does.
    ''' </summary>
    Public Overrides Sub Pause()
        For Each agent As SqMessageAgent In m_agents
            agent.Stop()
        Next
    End Sub

    Public Overrides Sub Start()
        For Each agent As SqMessageAgent In m_agents
            agent.Start()
        Next
    End Sub

    Public Overrides Sub [Stop]()
        For Each agent As SqMessageAgent In m_agents
            agent.Stop()
        Next
    End Sub

    Public Overrides Sub AddMessage(msg As SqMessage)
        Log.ExtendedInfo(String.Format("{0} ({1}) zur Verteilung in Messagebroker", msg.Id.ToString(), msg.RequestType), "", "")

        ' A message id that was already dispatched is not handed out again.
        If IsMessageDispatched(msg.Id) Then
            Log.ExtendedInfo(String.Format("{0} ({1}) bereits bekannt und verteilt.", msg.Id.ToString(), msg.RequestType), "", "")
            Return
        End If

        m_msgIdMap(msg.Id) = msg

        ' The first idle agent takes the message, but normal messages may not take agent 0.
        For n As Integer = 0 To m_nAgentCount - 1
            If m_agents(n).IsWaiting Then
                If msg.HasHighPriority() OrElse Not msg.HasHighPriority() AndAlso n > 0 Then
                    If msg.HasHighPriority() Then
                        Log.ExtendedInfo(msg.Id.ToString() & " hat hohe Priorität.", "", "")
                    End If

                    m_agents(n).AddMessage(msg)
                    Log.ExtendedInfo(String.Format("{0} ({1}) wurde Agent {2} zugewiesen.", msg.Id.ToString(), msg.RequestType, n.ToString()), "", "")
                    Return
                End If
            End If
        Next

        ' With no idle agent, high-priority messages queue on agent 0.
        If msg.HasHighPriority() Then
            m_agents(0).AddMessage(msg)
            Log.ExtendedInfo(msg.Id.ToString() & " hat hohe Priorität.", "", "")
            Log.ExtendedInfo(String.Format("{0} ({1}) wurde Agent 0 zugewiesen.", msg.Id.ToString(), msg.RequestType), "", "")
            Return
        End If

        ' Normal messages fall into agents 1 to count-1 by id; with 4 agents, id 10 gives 10 Mod 3
        ' + 1 = 2.
        Dim index As Integer = CInt(msg.Id Mod (m_nAgentCount - 1) + 1)
        m_agents(index).AddMessage(msg)
        Log.ExtendedInfo(String.Format("{0} ({1}) wurde Agent {2} zugewiesen.", msg.Id.ToString(), msg.RequestType, index.ToString()), "", "")
    End Sub
End Class
