using System.Threading;

namespace Generals {
	public class CGenericReadBuffer<T> {
		//─½┴í├ì┘ì⌡⌠┌≥└Î▀ÿ┘Šÿ┌ÿ«┘┴
		// The read buffer always uses the same lock object as it's
		// associated write buffer.
		// This is set by the CreateReader() function of the
		// write buffer that creates this object.
		public object MyLockObject = new object();
		public AutoResetEvent ReadEvent;
		// This is used to signal read operations waiting for
		// data to become available that data is now available.

		// The associated write buffer for this read buffer
		public CGenericWriteBuffer<T> MyWriteBuffer;
		// In .NET objects by default are passed by reference
		// so the actual associated write buffer object is shared
		// among several CGenericReadBuffer objects



		// The read position which points to the first used location
		// in the associated write buffer for this object.
		private int FRear;

		// Returns the current read position in the write buffer
		public int GetReadPosition() {
			return FRear;
		}

		// The constructor for the read buffer object
		public CGenericReadBuffer() {
			ReadEvent = new AutoResetEvent(false);
			FRear = 0;
		}

		// This destructor releases the read event.
		~CGenericReadBuffer() {
			ReadEvent = null;
		}

		// Calculate the number of lements in the read buffer.
		// Note that since we have onlyone writer, the count cannot be
		// reduced by the writer during this calculation, which affects
		// only the read operation as designed
		public int Count() {
			int result = 0;
			lock (MyLockObject) {
				if (MyWriteBuffer.Position >= FRear)
					result = MyWriteBuffer.Position - FRear;
				else
					result = (MyWriteBuffer.MaxBufSize - FRear) + MyWriteBuffer.Position;
			}
			return result;
		}

		// Initialize the read buffer object as a standalone read buffer
		// and set it's read position to the next avaiulable data in the
		// write buffer
		public void Init(bool startFromCurrentPos = true) {
			lock (MyLockObject) {
				// set the read position to the readbuffer to the next available data
				// in the write buffer
				if (startFromCurrentPos)
					FRear = MyWriteBuffer.Position;
				else
					FRear = MyWriteBuffer.GetFirstValidPos();

				ReadEvent.Reset();
			}
		}

		// Pop one record at a time without blocking. This logic uses
		// one writer and many readers sharing the write buffer lock.
		public int Pop(ref T StItem) {
			var result = CGenericWriteBuffer<CLogInfo>.QUEUE_NOERROR;
			lock (MyLockObject) {
				if (FRear == MyWriteBuffer.Position) {
					result = CGenericWriteBuffer<T>.QUEUE_EMPTY;
				} else {
					StItem = MyWriteBuffer.FBuffer[FRear];

					FRear++;
					// x+1 = 0 if x = (MaxBufSize -1)
					if (FRear >= MyWriteBuffer.MaxBufSize) {
						FRear = 0;
					}
				}
			}
			return result;
		}

		// Read the next record but do not increment read pointer
		public int Peek(ref T StItem) {
			var result = CGenericWriteBuffer<T>.QUEUE_NOERROR;
			lock (MyLockObject) {
				if (FRear == MyWriteBuffer.Position) {
					result = CGenericWriteBuffer<T>.QUEUE_EMPTY;
				} else {
					StItem = MyWriteBuffer.FBuffer[FRear];
				}
			}
			return result;
		}

	}
}
