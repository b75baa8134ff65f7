/*
 * Read-only contract exposing a file's creation and modification times, byte size, author,
 * version, path and a separate pattern path.
 */
using System;

namespace TallaNex
{
	public interface ITallaNexFile
	{
		System.DateTime TimeCreated { get;  }
		System.DateTime TimeLastModified { get;  }
		long FileSize { get;  }
		string Author { get;  }
		string Version { get;  }
		string FilePath { get;  }
		string PatternPath { get;  }
	}
}
