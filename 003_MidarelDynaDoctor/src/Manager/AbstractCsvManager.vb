' Base for exporters that write frame buffers to one or more text files shaped by a named
' template. Output reloads the templates and picks the one given by the subclass's TemplateKey. It
' asks OutputRangeFactory how to split the buffer across files, and for each range writes a
' header, a body slice and a footer through the subclass hooks. State and progress events go to
' handlers either directly or posted through SynchronizingObject. OutputRangeFactory must be set
' before Output runs.
Imports System.ComponentModel
Imports System.IO
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Entity.Buffer
Imports Midarel.DynaDoctor.Controller
Imports Midarel.DynaDoctor.Ranges
Imports VALRIVIA.Framework.UI.Forms.Control

Namespace Manager

    Public MustInherit Class AbstractCsvManager
        Inherits AbstractTemplateManager
        Implements ICsvManager

        ''' <summary>
        ''' Backing delegate for the custom event. OnConvertStateChange passes the whole invocation
        ''' list to BeginInvoke as one delegate.
        ''' </summary>
        Private _convertStateChanged As ConvertStateChangedEventHandler
        Private _progressChanged As VALRIVIA.Framework.UI.Forms.Control.ProgressChangedEventHandler

        ''' <summary>
        ''' When set, events are posted with BeginInvoke and the raising code does not wait. When
        ''' Nothing, handlers run on the calling thread before the raise returns.
        ''' </summary>
        Public Property SynchronizingObject As ISynchronizeInvoke
        Public Property OutputRangeFactory As IOutputRangeFactory

        Public Custom Event ConvertStateChanged As ConvertStateChangedEventHandler
            AddHandler(value As ConvertStateChangedEventHandler)
                _convertStateChanged = CType([Delegate].Combine(_convertStateChanged, value), ConvertStateChangedEventHandler)
            End AddHandler
            RemoveHandler(value As ConvertStateChangedEventHandler)
                _convertStateChanged = CType([Delegate].Remove(_convertStateChanged, value), ConvertStateChangedEventHandler)
            End RemoveHandler
            RaiseEvent(sender As Object, e As ConvertStateChangedEventArgs)
                If _convertStateChanged IsNot Nothing Then
                    _convertStateChanged.Invoke(sender, e)
                End If
            End RaiseEvent
        End Event

        Public Custom Event ProgressChanged As VALRIVIA.Framework.UI.Forms.Control.ProgressChangedEventHandler
            AddHandler(value As VALRIVIA.Framework.UI.Forms.Control.ProgressChangedEventHandler)
                _progressChanged = CType([Delegate].Combine(_progressChanged, value), VALRIVIA.Framework.UI.Forms.Control.ProgressChangedEventHandler)
            End AddHandler
            RemoveHandler(value As VALRIVIA.Framework.UI.Forms.Control.ProgressChangedEventHandler)
                _progressChanged = CType([Delegate].Remove(_progressChanged, value), VALRIVIA.Framework.UI.Forms.Control.ProgressChangedEventHandler)
            End RemoveHandler
            RaiseEvent(sender As Object, e As VALRIVIA.Framework.UI.Forms.Control.ProgressChangedEventArgs)
                If _progressChanged IsNot Nothing Then
                    _progressChanged.Invoke(sender, e)
                End If
            End RaiseEvent
        End Event

        Protected MustOverride ReadOnly Property TemplateKey As String

        Protected MustOverride Sub OutputHeader(writer As StreamWriter, template As TemplateEntity)
        Protected MustOverride Sub OutputBody(writer As StreamWriter, buffer As FrameBuffer(), template As TemplateEntity)
        Protected MustOverride Sub OutputFooter(writer As StreamWriter, template As TemplateEntity)

        ''' <summary>
        ''' Templates are reloaded on every call, so template edits take effect at the next export.
        ''' Each range opens its own file, overwritten rather than appended, in the template's
        ''' encoding. For example, if the factory returned ranges 0–999 and 1000–1499 for 1500
        ''' frames, two files would be written, each with its own header and footer.
        ''' </summary>
        Public Sub Output(filePath As String, buffer() As FrameBuffer) Implements ICsvManager.Output
            Load()
            Dim template As TemplateEntity = Templates.GetTemplate(Me.TemplateKey)
            For Each range As OutputRange In Me.OutputRangeFactory.Create(filePath, buffer.Length)
                ' Doing is reported before the file is opened, with an empty source. No finished
                ' or error state is raised in this method.
                OnConvertStateChange(ProcessState.Doing, String.Empty, range.Destination)
                Using writer As New StreamWriter(range.Destination, False, template.Encoding)
                    OutputHeader(writer, template)
                    ' Only elements StartIndex through StartIndex + Count − 1 reach OutputBody.
                    ' The Using block flushes and closes the file even when a hook throws.
                    OutputBody(writer, buffer.Range(range.StartIndex, range.Count), template)
                    OutputFooter(writer, template)
                End Using
            Next
        End Sub

        Protected Sub OnConvertStateChange(state As ProcessState)
            OnConvertStateChange(New ConvertStateChangedEventArgs(state))
        End Sub

        Protected Sub OnConvertStateChange(state As ProcessState, ex As Exception)
            OnConvertStateChange(New ConvertStateChangedEventArgs(state, ex))
        End Sub

        Protected Sub OnConvertStateChange(state As ProcessState, source As String, destination As String)
            OnConvertStateChange(New ConvertStateChangedEventArgs(state, source, destination))
        End Sub

        Protected Sub OnConvertStateChange(state As ProcessState, source As String, destination As String, ex As Exception)
            OnConvertStateChange(New ConvertStateChangedEventArgs(state, source, destination, ex))
        End Sub

        ''' <summary>
        ''' BeginInvoke returns at once, so a posted event may be handled after Output has moved on
        ''' or finished. The delegate is captured when the event is posted, so a handler removed
        ''' later still sees events already queued.
        ''' </summary>
        Protected Sub OnConvertStateChange(e As ConvertStateChangedEventArgs)
            If _convertStateChanged IsNot Nothing Then
                If SynchronizingObject IsNot Nothing Then
                    SynchronizingObject.BeginInvoke(_convertStateChanged, New Object() {Me, e})
                Else
                    _convertStateChanged.Invoke(Me, e)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Each overload funnels into the EventArgs version, so overriding that one catches every
        ''' progress report. Output itself never reports progress; only the subclass hooks can.
        ''' </summary>
        Protected Overridable Sub OnProgressChange(percentage As Int32)
            OnProgressChange(percentage, String.Empty)
        End Sub

        Protected Overridable Sub OnProgressChange(percentage As Int32, message As String)
            OnProgressChange(New VALRIVIA.Framework.UI.Forms.Control.ProgressChangedEventArgs(percentage, message))
        End Sub

        Protected Overridable Sub OnProgressChange(e As VALRIVIA.Framework.UI.Forms.Control.ProgressChangedEventArgs)
            If _progressChanged IsNot Nothing Then
                If SynchronizingObject IsNot Nothing Then
                    SynchronizingObject.BeginInvoke(_progressChanged, New Object() {Me, e})
                Else
                    _progressChanged.Invoke(Me, e)
                End If
            End If
        End Sub
    End Class
End Namespace
