Namespace Terrapene
	'---********************************************************************
	'Class to hold Queue Objects
	'*******************************************************************************
	Public Class clsQueueObject
		Dim _obj As Object
		Dim _priority As Integer
		Sub New(ByVal obj As Object, ByVal priority As Integer)
			_obj = obj
			_priority = priority
		End Sub
		''' <summary>
		''' Gets or sets the priority.
		''' </summary>
		Public Property getPriority() As Object
			Get
				Return _priority
			End Get
			Set(ByVal Value As Object)
				_priority = Value
			End Set
		End Property
		''' <summary>
		''' Gets or sets the object.
		''' </summary>
		Public Property getObj() As Object
			Get
				Return _obj
			End Get
			Set(ByVal Value As Object)
				_obj = Value
			End Set
		End Property
	End Class
	''' <summary>
	'''  Generic priority based queue
	''' </summary>
	Public Class clsQueue
		Dim objQueue(0) As clsQueueObject
		''' <summary>
		''' Enqueue an object with a priority
		''' </summary>
		''' <param name="obj">The object</param>
		''' <param name="priority">Represents the priority of the object being enqueued,  The lower 'the better'  lesser in priority that is.</param>
		Public Sub enqueue(ByVal obj As Object, ByVal priority As Integer)
			Try
				If priority > 999 Then
					priority = 999
				ElseIf priority < 0 Then
					priority = 0
				End If
				If Not objQueue(0) Is Nothing Then ReDim Preserve objQueue(objQueue.Length) 'make room for the new items
				objQueue(objQueue.Length - 1) = New clsQueueObject(obj, priority) 'add the item.
			Catch ex As Exception
				showErrorMessage(ex, createParameterObjectArray(), Nothing, 0)
			End Try
		End Sub
		Public Function dequeue() As Object
			Try
				If Not isEmpty() Then
					Dim o As clsQueueObject = objQueue(0)
					objQueue(0) = Nothing
					reindexQueue()
					Return o.getObj
				End If
			Catch ex As Exception
				showErrorMessage(ex, createParameterObjectArray(), Nothing, 0)
			End Try
			Return Nothing
		End Function
		''' <summary>
		''' Checks if the queue is empty of not
		''' </summary>
		''' <returns>True if it is empty.</returns>
		Public Function isEmpty() As Boolean
			Try
				If objQueue.Length > 0 AndAlso Not objQueue(0) Is Nothing Then
					Return False
				End If
			Catch ex As Exception
				showErrorMessage(ex, createParameterObjectArray(), Nothing, 0)
			End Try
			Return True
		End Function
		''' <summary>
		''' After deleting items re-index them so there are no null holes.
		''' </summary>
		Private Sub reindexQueue()
			Try
				Dim newQueue(0) As clsQueueObject
				Dim i As Integer = 0
				For i = 0 To objQueue.Length - 1
					If Not objQueue(i) Is Nothing Then
						If Not newQueue(0) Is Nothing Then ReDim Preserve newQueue(newQueue.Length) 'make room for the new items
						newQueue(newQueue.Length - 1) = objQueue(i)
					End If
				Next
				objQueue = newQueue
			Catch ex As Exception
				showErrorMessage(ex, createParameterObjectArray(), Nothing, 0)
			End Try
		End Sub
		''' <summary>
		''' Re-order the queue based on priority.
		''' </summary>
		Public Sub prioritize(Optional ByVal raisePriorityForLevel As Integer = -1)
			Try
				If isEmpty() Then Return 'nothing to do here
				Dim newQueue(0) As clsQueueObject
				Dim blnFound As Boolean = True
				Dim i As Integer = 0
				Dim lowestPriority As Integer
				Dim qo As clsQueueObject
				Dim index As Integer
				Dim priority As Integer
				While blnFound 'iterate through our queue, holding elements in order of priority in our sorted queue until the array is finished.
					blnFound = False
					lowestPriority = 1000
					qo = Nothing
					index = -1
					For i = 0 To objQueue.Length - 1
						If Not objQueue(i) Is Nothing Then
							priority = objQueue(i).getPriority
							If raisePriorityForLevel <> -1 AndAlso priority = raisePriorityForLevel Then priority = -1
							If priority < lowestPriority Then
								lowestPriority = priority
								qo = objQueue(i)
								index = i
							End If
						End If
					Next
					If index <> -1 Then objQueue(index) = Nothing
					If Not qo Is Nothing Then
						If Not newQueue(0) Is Nothing Then ReDim Preserve newQueue(newQueue.Length) 'make room for the new items
						newQueue(newQueue.Length - 1) = qo
						blnFound = True
					End If
				End While
				objQueue = newQueue
			Catch ex As Exception
				showErrorMessage(ex, createParameterObjectArray(), Nothing, 0)
			End Try
		End Sub
		''' <summary>
		''' Figure out how many items in the queue are tagged with the specified priority level
		''' </summary>
		''' <param name="priority">The priority.</param>
		''' <returns>Number of items found with the given priority level.  Returns zero if none or an error occured.</returns>
		Public Function getNumItemsForPriorityLevel(ByVal priority As Integer) As Object
			Try
				Dim retVal As Integer = 0
				Dim i As Integer = 0
				If Not isEmpty() Then
					For i = 0 To objQueue.Length - 1
						If objQueue(i).getPriority = priority Then
							retVal += 1
						End If
					Next
				End If
				Return retVal
			Catch ex As Exception
				showErrorMessage(ex, createParameterObjectArray(), Nothing, 0)
			End Try
			Return 0
		End Function
	End Class
End Namespace
