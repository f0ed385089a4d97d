/*
 * Reads one binary-serialized ChannelFileData object from a file, then renames the file by
 * appending _processed.
 */
using System.IO;
using System.Threading;
using Renlarex.Core.FileChannel;
using System.Runtime.Serialization;

namespace Renlarex.Core.FileChannel
{
	internal static class ChannelFileTransportReader
	{
		public static ChannelFileData Read(string fileName)
		{
			IFormatter formatter = new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter();
			ChannelFileData result;
			// Up to four attempts, pausing 10, 50 and then 500 ms after a failure in opening or
			// deserializing; an exception from the fourth attempt reaches the caller and the file
			// is not renamed.
			try
			{
				using (var fs = new FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.Read))
				{
					result = (ChannelFileData)formatter.Deserialize(fs);
				}
			}
			catch
			{
				Thread.Sleep(10);
				try
				{
					using (var fs = new FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.Read))
					{
						result = (ChannelFileData)formatter.Deserialize(fs);
					}
				}
				catch
				{
					Thread.Sleep(50);
					try
					{
                        using (var fs = new FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.Read))
						{
							result = (ChannelFileData)formatter.Deserialize(fs);
						}
					}
					catch
					{
						Thread.Sleep(500);
                        using (var fs = new FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.Read))
						{
							result = (ChannelFileData)formatter.Deserialize(fs);
						}
					}
				}
			}
			// The new name no longer matches the *.server pattern that InfiniteWait polls;
			// File.Move throws if the target already exists.
			File.Move(fileName, fileName + "_processed");
			return result;
		}
	}
}
