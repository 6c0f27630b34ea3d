' EvraNex's MaintenanceService calls this part's Friend modules (DatabaseHelper, AuxiliaryServicesTasks).
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("EvraNex")>
