Public Enum LogLevel
    CRITICAL = 0
    ERRORS = 1
    EVENTS = 2
    INFORMATIONAL = 3
    DEBUGGING = 4
End Enum
