namespace lorvaDex {
}
