using System;
using System.Threading;

namespace Generals {
	public class CReadBuffer {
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
		public CWriteBuffer MyWriteBuffer;
		// In .NET objects by default are passed by reference
		// so the actual associated write buffer object is shared
		// among several CReadBuffer objects



		// The read position which points to the first used location
		// in the associated write buffer for this object.
		private int FRear;

		// The constructor for the read buffer object
		public CReadBuffer() {
			ReadEvent = new AutoResetEvent(false);
			FRear = 0;
		}

		// This destructor releases the read event.
		~CReadBuffer() {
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
		public void Init() {
			lock (MyLockObject) {
				// set the read position to the readbuffer to the next available data
				// in the write buffer
				FRear = MyWriteBuffer.Position;

				ReadEvent.Reset();
			}
		}

		// Initialize the read buffer object as a standalone read buffer
		// and set it's read position backwardByteCount bytes before
		// MyWriteBuffer.Position.
		public void Init(int backwardByteCount) {
			lock (MyLockObject) {
				// set the read position to the readbuffer to the next available data
				// in the write buffer
				if (MyWriteBuffer.Position >= backwardByteCount)
					FRear = MyWriteBuffer.Position - backwardByteCount;
				else
					FRear = MyWriteBuffer.MaxBufSize - (backwardByteCount - MyWriteBuffer.Position);

				ReadEvent.Reset();
			}
		}

		public bool isEmpty() {
			bool result;
			if (FRear == MyWriteBuffer.Position)
				result = true;
			else
				result = false;
			return result;
		}

		// Pop one record at a time without blocking. This logic uses
		// one writer and many readers sharing the write buffer lock.
		public int Pop(ref byte[] Buf, int Datasize) {
			var result = CWriteBuffer.QUEUE_NOERROR;
			lock (MyLockObject) {
				if (FRear == MyWriteBuffer.Position) {
					result = CWriteBuffer.QUEUE_EMPTY;
				} else {

					var TailDataSize = MyWriteBuffer.MaxBufSize - FRear;
					int newPos;
					// Data wraps at the end of circular buffer so we need
					// to split the memory copy to two separate block copy
					// operations
					if (Datasize > TailDataSize) {
						Buffer.BlockCopy(MyWriteBuffer.FBuffer, FRear, Buf, 0, TailDataSize);
						Buffer.BlockCopy(MyWriteBuffer.FBuffer, 0, Buf, TailDataSize, Datasize - TailDataSize);
						newPos = Datasize - TailDataSize;
						FRear = newPos;
					} else {
						// Copy from the tail of write circular buffer.
						// The memory block is garanteed to be contiguous
						// This is the common case which all records are stored
						// sequentially in the write buffer.
						Buffer.BlockCopy(MyWriteBuffer.FBuffer, FRear, Buf, 0, Datasize);
						newPos = FRear;
						newPos += Datasize;
						if (newPos == MyWriteBuffer.MaxBufSize)
							newPos = 0;
						FRear = newPos;
					}
				}
			}
			return result;
		}

		// Read the next record but do not increment read pointer
		public int Peek(ref byte[] Buf, int Datasize) {
			int result = CWriteBuffer.QUEUE_NOERROR;
			lock (MyLockObject) {
				if (FRear == MyWriteBuffer.Position) {
					result = CWriteBuffer.QUEUE_EMPTY;
				} else {

					var TailDataSize = MyWriteBuffer.MaxBufSize - FRear;

					if (Datasize > TailDataSize) {
						Buffer.BlockCopy(MyWriteBuffer.FBuffer, FRear, Buf, 0, TailDataSize);
						Buffer.BlockCopy(MyWriteBuffer.FBuffer, 0, Buf, TailDataSize, Datasize - TailDataSize);
					} else {
						Buffer.BlockCopy(MyWriteBuffer.FBuffer, FRear, Buf, 0, Datasize);
					}
				}
			}
			return result;
		}

		// Checks whether the read position has reached the given
		// writer position
		public bool CanFree(int iWriterposition) {
			return FRear >= iWriterposition;
		}
	}
}
