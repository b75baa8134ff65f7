SELECT Name FROM [{0}].[AutoProcess]
