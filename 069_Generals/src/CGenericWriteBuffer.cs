using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using System.Runtime.Remoting.Metadata.W3cXsd2001;

namespace Generals {
	// We can use a generic write+read buffer with locks to implement
	// a producer+consumer buffer. If we reduce the concurrency there
	// will be no need for locks or in other hand we can implement
	// much faster operations
	public class CGenericWriteBuffer<T> {
		// Index to the next available data in buffer
		public volatile int Position;

		// The actual buffer elements
		public T[] FBuffer;

		// The maximum number of elements in the write buffer.
		// The length of the buffer might be less than this
		// number during initialization
		public int MaxBufSize;

		// A lock object to syncronize reader and writer operations
		// This object is used by all associated readers of the write buffer
		private object LockObject;

		// A list of associated read buffers with this write buffer.
		// Each read buffer reads directly from the write buffer
		// using its own read position.
		private List<CGenericReadBuffer<T>> LstReadBuffers;

		// This flag is true until the position pointer completes a round
		// of the write buffer and returns to 0
		// This is used by the
		// GetFirstValidPos() function to determine if already
		// a wrapping round has been done so that the first valid
		// data position of write buffer can be determined
		private bool FIsFirstRound;

		// Compute the next position after Position
		private int NextPosition() {
			if (Position + 1 >= MaxBufSize)
				return 0;
			else
				return Position + 1;
		}

		// This functions uses the read positions pointers of all
		// associated read buffers to determine if there is any
		// available space in the write buffer or not.
		// If any one of the associated read buffers reach the next position
		// available in the write buffer, then the write buffer is full
		// because the writer will reach a point which is not fully read
		// by all readers
		public bool PermitToAdd() {
			var result = true;
			for (int i = 0; i < LstReadBuffers.Count; i++) {
				if (LstReadBuffers[i].GetReadPosition() == NextPosition()) {
					result = false;
				}
			}
			return result;
		}

		// The constructor for the CGenericWriteBuffer class
		public CGenericWriteBuffer() {
			Position = 0;
			FIsFirstRound = true;
			LockObject = new object();
			LstReadBuffers = new List<CGenericReadBuffer<T>>();
		}

		// This destructor releases the reader list and the lock object
		~CGenericWriteBuffer() {
			LstReadBuffers.Clear();
			LstReadBuffers = null;
			LockObject = null;
		}

		// Initialize write buffer
		public bool Init(int MaxBufferSize) {
			var result = false;
			try {
				Position = 0;
				FIsFirstRound = true;
				if (MaxBufferSize > 0) {
					MaxBufSize = MaxBufferSize;
					LstReadBuffers.Clear();
					FBuffer = new T[MaxBufferSize];
					result = true;
				}
			} catch {
				result = false;
			}
			return result;
		}

		// Clear write buffer
		public void Done() {
			FBuffer = null;
		}

		// resets the write position pointer of the write buffer
		public void Reset() {
			Position = 0;
			FIsFirstRound = true;
		}

		// This function is used to determine if already
		// a wrapping round has been done so that the first valid
		// data position of write buffer can be determined
		// It is used by read buffer to automatically syncronize
		// its read position with the position of write buffer
		public int GetFirstValidPos() {
			int result;
			lock (LockObject) {
				if (FIsFirstRound) {
					result = 0;
				} else {
					var i = Position + 1;
					if (i >= MaxBufSize)
						i = 0;
					result = i;
				}
			}
			return result;
		}

		// This is the main push fuunction which will write one record
		// each time it is called to the write buffer
		public int Push(T st) {
			// Lock the buffer
			var result = QUEUE_NOERROR;
			lock (LockObject) {
				FBuffer[Position] = st;
				var i = Position;
				i++;
				if (i >= MaxBufSize) {
					i = 0;
					FIsFirstRound = false;
				}
				Position = i;

				// Signal the waiting read buffers that data is
				// available in case they are waiting for it
				SetAllReadBufferEvents();
			}
			return result;
		}


		// This function will signal read operations on all
		// associated read buffer events indicating that
		// data is available to read.
		// Signal all associated read buffers
		public void SetAllReadBufferEvents() {
			for (int i = 0; i < LstReadBuffers.Count(); i++) {
				LstReadBuffers[i].ReadEvent.Set();
			}
		}

		// This function creates and manages a read buffer object
		// Create an associated read buffer for this write buffer
		public CGenericReadBuffer<T> CreateReader() {
			// Use the locks from the write buffer
			var result = new CGenericReadBuffer<T>();
			result.MyLockObject = LockObject;
			result.MyWriteBuffer = this;
			// Add it to the list of read buffers
			// associated with this write buffer
			LstReadBuffers.Add(result);
			return result;

		}

		// Remove the read buffer from the list of read buffers associated
		// with this write buffer object
		public void FreeReader(CGenericReadBuffer<T> StReadBuffer) {
			// Use the locks from the write buffer
			lock(LockObject) {
				LstReadBuffers.Remove(StReadBuffer);
				StReadBuffer = null;
			}
		}
		
		// No error
		public static int QUEUE_NOERROR = 0;

		// General Error
		public static int QUEUE_ERROR = 1;

		// Buffer is full
		public static int QUEUE_FULL = 2;

		// Buffer is empty
		public static int QUEUE_EMPTY = 3;

		// Invalid Datasize
		public static int QUEUE_DATASIZEERROR = 4;
	}
}
