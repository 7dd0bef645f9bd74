// Stand-in for the OpenMcdf 2.x members that WindowsApplication1's Form1 calls (CompoundFile,
// RootStorage.GetStream, CFStream.GetData, Close). NuGet serves OpenMcdf only at 3.3.0, whose API
// differs, so these classes hand the reading on to that package.
using System.IO;

namespace OpenMcdf
{
	public class CompoundFile
	{
		private readonly global::OpenMcdf.RootStorage root;

		public CompoundFile(string fileName)
		{
			this.root = global::OpenMcdf.RootStorage.OpenRead(fileName);
			this.RootStorage = new CFStorage(this.root);
		}

		public CFStorage RootStorage { get; private set; }

		public void Close()
		{
			this.root.Dispose();
		}
	}

	public class CFStorage
	{
		private readonly Storage storage;

		internal CFStorage(Storage storage)
		{
			this.storage = storage;
		}

		public CFStream GetStream(string streamName)
		{
			return new CFStream(this.storage.OpenStream(streamName));
		}
	}

	public class CFStream
	{
		private readonly CfbStream stream;

		internal CFStream(CfbStream stream)
		{
			this.stream = stream;
		}

		public byte[] GetData()
		{
			MemoryStream data = new MemoryStream();
			this.stream.Position = 0;
			this.stream.CopyTo(data);
			return data.ToArray();
		}
	}
}
