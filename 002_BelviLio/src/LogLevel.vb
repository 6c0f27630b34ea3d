''' <summary>
''' Log levels, most severe first: Logger.Log passes an entry whose level is at or below the
''' configured one, and under NOLOCALLOG the entries of level 3 (INFORMATIONAL) or less.
''' </summary>
Public Enum LogLevel
    CRITICAL
    ERRORS
    EVENTS
    INFORMATIONAL
    DEBUGGING
    NOLOCALLOG
    TRANSACTIONS
End Enum
