CREATE TABLE [LOG] ([ID] int IDENTITY(1,1) PRIMARY KEY, [LEVEL] nvarchar(50), [DAT] datetime, [SOURCE] nvarchar(255), [MESSAGE] nvarchar(255));
CREATE TABLE [integrator_orders_processed] ([order_id] int PRIMARY KEY, [created_date] datetime, [status] int DEFAULT 0);
