SELECT ComponentId, Path FROM [{0}].[Component] WHERE ModelId = {1}
