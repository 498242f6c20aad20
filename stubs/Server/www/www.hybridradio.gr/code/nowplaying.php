Hybrid Sound - Electric Dreams
