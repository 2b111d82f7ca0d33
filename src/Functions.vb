''' <summary>
''' Declares DataPeriod, a structure pairing a start date with an end date.
''' </summary>
Module Functions
    Public Structure DataPeriod
        Dim DateFrom As Date
        Dim DateTo As Date
    End Structure


End Module
