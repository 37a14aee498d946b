''' <summary>
''' Holds an ordered list of frequency and capacity pairs, stored as FCC structures in an ArrayList
''' that the constructor creates. Pairs are appended at the end and removed either one at a time
''' from the end or all at once; Add and Remove return the new count, and Remove on an empty list
''' does nothing. The capacity total starts at 0, so an empty list sums to 0. The minimum and
''' maximum frequency scans start from the first pair, so frequencies 50, 20, 80 give 20 and 80, but
''' with no pairs, reading the first pair throws ArgumentOutOfRangeException. GetValues returns an
''' array of FCC copies, so changing its elements leaves the list unchanged.
''' </summary>
Public Class clValuesGraf
    Private mVals As ArrayList
    Public ReadOnly Property Count() As Integer
        Get
            Return mVals.Count
        End Get
    End Property
    Public Function Add(ByVal Frequency As Double, ByVal Capacity As Double) As Integer
        Dim v As New FCC
        v.Capacity = Capacity
        v.Frequency = Frequency
        mVals.Add(v)

        Return mVals.Count
    End Function

    Public Function Remove() As Integer
        If mVals.Count > 0 Then mVals.RemoveAt(mVals.Count - 1)
        Return mVals.Count
    End Function
    Public Sub RemoveAll()
        mVals.Clear()
    End Sub
    ReadOnly Property SumCapacity() As Double
        Get
            Dim si As Double = 0
            If mVals.Count > 0 Then
                For i As Integer = 0 To mVals.Count - 1
                    Dim item As FCC = mVals.Item(i)
                    si = si + item.Capacity
                Next

            End If
            Return si
        End Get
    End Property

    ReadOnly Property GetValues() As FCC()
        Get
            Dim arr As FCC() = mVals.ToArray(GetType(FCC))
            Return arr
        End Get

    End Property

    Public ReadOnly Property GetMinFrequency() As Double
        Get
            Dim cnt As Integer = mVals.Count
            Dim PreviosFrequency As Double = DirectCast(mVals(0), FCC).Frequency
            If cnt > 1 Then
                For i As Integer = 0 To mVals.Count - 1
                    If PreviosFrequency > DirectCast(mVals(i), FCC).Frequency Then
                        Dim z As FCC = mVals(i)
                        PreviosFrequency = z.Frequency
                    End If
                Next
            End If
            Return PreviosFrequency
        End Get
    End Property
    Public ReadOnly Property GetMaxFrequency() As Double
        Get
            Dim cnt As Integer = mVals.Count
            Dim PreviosFrequency As Double = DirectCast(mVals(0), FCC).Frequency
            If cnt > 1 Then
                For i As Integer = 0 To mVals.Count - 1
                    If PreviosFrequency < DirectCast(mVals(i), FCC).Frequency Then
                        Dim z As FCC = mVals(i)
                        PreviosFrequency = z.Frequency
                    End If
                Next
            End If
            Return PreviosFrequency
        End Get
    End Property
    Public Structure FCC
        Dim Frequency As Double
        Dim Capacity As Double
    End Structure

    Sub New()
        MyBase.New()
        mVals = New ArrayList
    End Sub
End Class
