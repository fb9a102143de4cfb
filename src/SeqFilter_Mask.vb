''' <summary>
''' Bits of a dance's ExcludeMask: sequences left out when the dance picks its next sequence.
''' Rating r uses bit 8 shifted left r times.
''' </summary>
Public Enum SeqFilter_Mask As Short
  NotProof = 1
  Level = 2
  Empty = 4
  rating0 = 8
  rating1 = 16
  rating2 = 32
  rating3 = 64
  rating4 = 128
  rating5 = 256
End Enum
